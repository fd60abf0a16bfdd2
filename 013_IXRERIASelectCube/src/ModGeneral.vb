Imports IXRERIA.UI

Module ModGeneral

#Region "Function"
	'**************************************************************
	' Name: StructDateFormat
	' Description: Creiamo una struttura che conterrà i dati 
	' come l'ID del formato, il NOME DEL FORMATO e il codice del 
	' formato da combinare con il cubo
	'***************************************************************
	Public Structure StructDateFormat
           ''' <summary>
           ''' Fields are set only here in the constructor and exposed read-only, so a value never
           ''' changes after creation.
           ''' </summary>
           Private Format_Id As Integer 'Codice interno identificativo
           Private FormatName As String 'Nome che vogliamo associare a questo
                                       'dato che mostreremo all'utente
           Private Code As Integer 'Variabile di appoggio in cui salvo il codice
                                  'del formato

           'Costruttore che riceve i valori iniziali
           Public Sub New(id As Integer, sname As String, iCode As Integer)
               ' A default instance skips this constructor, leaving both numbers at 0 and the
               ' name Nothing.
               Format_Id = id
               FormatName = sname
               Code = iCode
           End Sub
#Region "Property"
           'Property che mi torna il Codice identificativo del formato
           Public ReadOnly Property getFormat_Id() As Integer
               Get
                   Return Format_Id
               End Get
           End Property
           'Property che mi torna il nome del formato
           Public ReadOnly Property getFormatName() As String
               Get
                   ' Returns Nothing for a default instance, so display code should allow for
                   ' that.
                   Return FormatName
               End Get
           End Property
           'Property che mi torna il codice dell'oggetto
           Public ReadOnly Property getCode() As Integer
               Get
                   Return Code
               End Get
           End Property
#End Region
       End Structure
#End Region
   End Module
