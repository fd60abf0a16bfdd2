' Holds the fields cut from one imported text line. txtNumericTable keeps a numeric value together
' with group, type, accreditation and currency ids and a rate date, and txtAccXActXTable keeps a
' single Firma text. Each has a string-keyed collection class. A caller calls FillMe with the raw
' line, a DI_UI_Field and the delimiter. FillMe copies the ids, cuts the named part out of the
' line through TextParts and passes it to the property setter, which applies the configured
' GlobalFunctions entry and normalizes the text. IsValid and IsMandatory report the outcome
' afterwards.
Option Strict Off
Option Explicit On
Friend Class txtNumericTable
    Dim m_ID_Group As Short
    Dim m_ID_NumType As Short
    Dim m_ID_Acredit As Short
    Dim m_ID_Cur As Short
    Dim m_Value As String
    Dim m_RateDate As DateTime
    Dim m_Mandatory As Boolean

    ''' <summary>
    ''' Any exception is logged and swallowed. A failure partway through leaves the earlier
    ''' fields set and the later ones at their previous values, except that a failure before
    ''' Value is assigned leaves it at the "noNum" marker.
    ''' </summary>
    Public Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String)
        Try
            Me.m_Value = "noNum"
            Me.ID_Group = UI.ID_Group
            Me.ID_NumType = UI.ID_NumType
            Me.ID_Acredit = UI.ID_Acredit
            ' ID_Cur is an Integer on DI_UI_Field, so a value outside the Short range throws here,
            ' and through the Catch Value stays at "noNum".
            Me.ID_Cur = CShort(UI.ID_Cur)
            Me.RateDate = UI.RateDate

            Me.Value = TextParts(inLine, UI.DI_DataFields("Value"), GlobalDelimiter)
            ' Only the first properties entry stored under "Value" decides IsMandatory.
            m_Mandatory = UI.DI_DataFields("Value").Item(0).Mandatory
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' "noNum" always fails this test and an empty value passes, so an empty field counts as valid
    ''' whatever IsMandatory says.
    ''' </summary>
    ReadOnly Property IsValid() As Boolean
        Get
            Return IsNumeric(Me.m_Value) OrElse Me.m_Value = ""
        End Get
    End Property
    Public Property ID_Group() As Short
        Get
            Return Me.m_ID_Group
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_Group = Value
        End Set
    End Property
    Public Property ID_NumType() As Short
        Get
            Return Me.m_ID_NumType
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_NumType = Value
        End Set
    End Property
    Public Property ID_Acredit() As Short
        Get
            Return Me.m_ID_Acredit
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_Acredit = Value
        End Set
    End Property
    Public Property ID_Cur() As Short
        Get
            Return Me.m_ID_Cur
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_Cur = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return Me.m_Value
        End Get
        Set(ByVal Value As String)
            Try
                Dim mValue As String
                'Καθαρισμός Αριθμού
                mValue = Trim(Value)
                If GlobalFunctions(12) <> "" Then
                    mValue = TextFunction(mValue, GlobalFunctions(12), "", "", Nothing)
                End If
                ' A direct number needs both its first two characters and the whole text to pass
                ' IsNumeric, so "12abc" fails and goes to the formula evaluator. A passing value
                ' is rewritten through CDec, so "007" is stored as "7".
                If IsNumeric(Left(mValue, 2)) AndAlso IsNumeric(mValue) Then
                    Me.m_Value = CDec(mValue).ToString
                Else
                    If mValue = "" Then
                        Me.m_Value = mValue
                    Else
                        'Αν ο αριθμός έχει γίνει λογιστικό
                        Me.m_Value = Trim(EvaluateFormula.Evaluate(mValue))

                        ' The evaluator's result faces the same two tests. Numeric text whose
                        ' first two characters fail alone, or any non-numeric text, becomes
                        ' "noNum". Only a result that passes both tests is normalized through
                        ' CDec.
                        If Not IsNumeric(Left(Me.m_Value, 2)) AndAlso IsNumeric(Me.m_Value) Then
                            Me.m_Value = "noNum" 'Αν δεν είναι αριθμός
                        ElseIf Not IsNumeric(Me.m_Value) AndAlso Me.m_Value IsNot Nothing Then
                            Me.m_Value = "noNum" 'Αν δεν είναι αριθμός
                        Else
                            Me.m_Value = CDec(Me.m_Value).ToString
                        End If
                    End If
                End If

            Catch ex As Exception
                ' On any exception, e.g. CDec overflowing the Decimal range, m_Value becomes the
                ' "noNum" marker.
                Me.m_Value = "noNum"
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Property RateDate() As DateTime
        Get
            Return Me.m_RateDate
        End Get
        Set(ByVal Value As DateTime)
            Me.m_RateDate = Value
        End Set
    End Property
    ReadOnly Property RateDateSQLTxt() As String
        Get
            ' A DateTime that was never set, and also the OLE Automation base date, converts to 0
            ' and yields an empty string instead of a date.
            Dim mRateDate As Double = Me.m_RateDate.ToOADate
            If mRateDate = 0 Then
                Return ""
            Else
                ' Month, day and year are joined in that order with no zero padding, so March 5 of
                ' year Y gives "3/5/Y".
                Return Me.m_RateDate.Month & "/" & Me.m_RateDate.Day & "/" & Me.m_RateDate.Year
            End If
        End Get
    End Property
    ReadOnly Property IsMandatory() As Boolean
        Get
            Return Me.m_Mandatory
        End Get
    End Property
End Class
''' <summary>
''' Keyed store of txtNumericTable items on NameObjectCollectionBase. The default base compares keys
''' without regard to case, and Add accepts duplicate keys. A missing key returns Nothing from the
''' string indexer, and setting a missing key through that indexer adds a new entry.
''' </summary>
Friend Class txtNumericTables
    Inherits System.Collections.Specialized.NameObjectCollectionBase
    Public Sub Add(ByVal Key As String, ByVal txtNumericTable As txtNumericTable)
        MyBase.BaseAdd(Key, txtNumericTable)
    End Sub
    Default Public Property Item(ByVal Key As String) As txtNumericTable
        Get
            Return CType(MyBase.BaseGet(Key), txtNumericTable)
        End Get
        Set(ByVal Value As txtNumericTable)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property
    Default Public Property Item(ByVal Index As Integer) As txtNumericTable
        Get
            Return CType(MyBase.BaseGet(Index), txtNumericTable)
        End Get
        Set(ByVal Value As txtNumericTable)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property
    ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property
End Class
Public Class txtAccXActXTable
    Dim m_Firma As String
    Dim m_Mandatory As Boolean
    ''' <summary>
    ''' Unlike the numeric FillMe, any failure here, such as a missing "Firma" entry, is replaced by
    ''' a new exception with a fixed message and passed to the caller instead of being logged.
    ''' </summary>
    Public Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String)
        Try
            Me.Firma = TextFunctions.TextParts(inLine, UI.DI_DataFields("Firma"), GlobalDelimiter)
            m_Mandatory = UI.DI_DataFields("Firma").Item(0).Mandatory
        Catch ex As Exception
            Throw New Exception("Please check your Firma in import Settings")
        End Try
    End Sub
    ''' <summary>
    ''' Valid means the stored text is non-empty after the Firma setter's transformation.
    ''' </summary>
    ReadOnly Property IsValid() As Boolean
        Get
            Return Me.m_Firma.Length > 0
        End Get
    End Property
    Public Property Firma() As String
        Get
            Return Me.m_Firma
        End Get
        Set(ByVal Value As String)
            ' The transformation from GlobalFunctions entry 6 is skipped for empty input, so an
            ' empty Firma stays empty and IsValid reports False.
            If GlobalFunctions(6) <> "" AndAlso Value.Length > 0 Then
                Me.m_Firma = TextFunction(Value, GlobalFunctions(6), "", "", Nothing)
            Else
                Me.m_Firma = Value
            End If
        End Set
    End Property
    ReadOnly Property IsMandatory() As Boolean
        Get
            Return Me.m_Mandatory
        End Get
    End Property
End Class
''' <summary>
''' Keyed collection of txtAccXActXTable items with the same lookup rules as txtNumericTables: the
''' first match wins on duplicate keys, and a missing key gives Nothing.
''' </summary>
Class txtAccXActXTables : Inherits System.Collections.Specialized.NameObjectCollectionBase
    Public Sub Add(ByVal Key As String, ByVal txtAccXActXTable As txtAccXActXTable)
        MyBase.BaseAdd(Key, txtAccXActXTable)
    End Sub
    Default Public Property Item _
              (ByVal Key As String) As txtAccXActXTable
        Get
            Return CType(MyBase.BaseGet(Key), txtAccXActXTable)
        End Get
        Set(ByVal Value As txtAccXActXTable)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property
    Default Public Property Item(ByVal Index As Integer) As txtAccXActXTable
        Get
            Return CType(MyBase.BaseGet(Index), txtAccXActXTable)
        End Get
        Set(ByVal Value As txtAccXActXTable)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property
    ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property
End Class
