' Holds one parsed row of a delimited text import for each of four record kinds (activity,
' account, attributes and dates), with a keyed collection type for each kind. Each record's FillMe
' takes a raw line, a DI_UI_Field that describes the named fields, and the delimiter, and passes
' each field definition to TextParts. The extracted text is then assigned through the property
' setters, which run the transform held at a fixed slot of the shared GlobalFunctions array and
' normalise empty input. Several getters supply defaults or replace double quotes on read, so
' callers should read through the properties rather than the backing fields. Date rows also detect
' invalid dates, substitute the definition's RateDate, and format results month first for SQL bulk
' loading.
Imports System.Data.SqlClient
Imports IXRERIA.DataLib.GlobalFunctionsNoSQL
Imports IXRERIA.Logs.Msg
Imports IXRERIA.SHAHelper
Imports System.Diagnostics.CodeAnalysis

#Region "DAO Functions"

''' <summary>
''' One activity row. FillMe populates it from a text line, and several getters rewrite the stored
''' text on every read.
''' </summary>
Public Class txtActXTable
    Private m_ActX As Int16
    Private m_ObsName As String
    Private m_ActCode, m_ActName, m_ActAtt As String
    Private m_Mandatory As Boolean
    ''' <summary>
    ''' Activity-code marker passed into FillMe. It is stored before ActCode is assigned because the
    ''' ActCode setter compares incoming codes against it.
    ''' </summary>
    Private m_ppSign As String
    Private m_CCrank, m_CCname, m_ObsL1, m_ObsL2, m_ObsL3, m_ObsL4, m_ObsL5, m_ObsL6, m_ObsL7, m_ObsL8 As String
    Private m_ContainsFileData As Boolean

    ''' <summary>
    ''' The order matters: m_ppSign must be set before the ActCode assignment further down, or the
    ''' marker comparison in the setter would see the previous value.
    ''' </summary>
    Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String, ByVal ppSign As String)
        m_ppSign = ppSign
        Try
            ' Mandatory comes from the first definition of ActCode, or else of CCname, and
            ' defaults to True when neither exists. An exception here is swallowed and leaves the
            ' flag at its previous value, which is False on a new object.
            Try
                If Not IsNothing(UI.DI_DataFields("ActCode")) Then
                    m_Mandatory = UI.DI_DataFields("ActCode").Item(0).Mandatory
                ElseIf Not IsNothing(UI.DI_DataFields("CCname")) Then
                    m_Mandatory = UI.DI_DataFields("CCname").Item(0).Mandatory
                Else
                    m_Mandatory = True
                End If
            Catch ex As Exception
            End Try

            ActX = UI.ID_ActX
            ObsName = UI.ObsName
            ' Each setter runs as soon as TextParts returns, so the GlobalFunctions transforms are
            ' applied during FillMe rather than later on read.
            ActAtt = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ActAtt"), GlobalDelimiter)
            ActCode = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ActCode"), GlobalDelimiter)
            ActName = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ActName"), GlobalDelimiter)
            CCrank = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("CCRank"), GlobalDelimiter)
            CCname = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("CCname"), GlobalDelimiter)
            ObsL1 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL1"), GlobalDelimiter)
            ObsL2 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL2"), GlobalDelimiter)
            ObsL3 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL3"), GlobalDelimiter)
            ObsL4 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL4"), GlobalDelimiter)
            ObsL5 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL5"), GlobalDelimiter)
            ObsL6 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL6"), GlobalDelimiter)
            ObsL7 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL7"), GlobalDelimiter)
            ObsL8 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("ObsL8"), GlobalDelimiter)

        Catch ex As Exception
            ' If any extraction throws, the exception is shown and the fields after the failing
            ' one keep their previous values, which are Nothing on a new object.
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Try is needed because the ActCode getter calls Replace, which throws when m_ActCode was
    ''' never assigned. That case is reported as invalid instead of failing.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Try
                Return ActCode.Length > 0
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public ReadOnly Property ContainsFileData As Boolean
        Get
            Return m_ContainsFileData
        End Get
    End Property
    Public Property ActX As Int16
        Get
            Return m_ActX
        End Get
        Set(value As Int16)
            m_ActX = value
        End Set
    End Property
    Public Property ObsName As String
        Get
            Return m_ObsName
        End Get
        Set(value As String)
            m_ObsName = value
        End Set
    End Property


    Public Property ActCode As String
        Get
            ' Each double-quote character becomes two single quotes, so 12"A is read as 12''A. The
            ' stored value is not changed.
            Return m_ActCode.Replace(CChar(""""), "''")
        End Get
        Set(value As String)

            Dim UseValue As Boolean = False

            'Workaround for ERP exports that send the sign instead of a code
            If value = m_ppSign Then
                ' A code equal to the marker is stored as "0". Unlike an empty code, it is then
                ' marked for the slot 3 transform below.
                m_ActCode = "0"
                UseValue = True
            Else

                ' An empty code is stored as it is and skips the transform, which makes IsValid
                ' report False.
                m_ActCode = value
                If m_ActCode.Length > 0 Then
                    UseValue = True
                End If

            End If

            If UseValue Then
                ' Slot 3 of GlobalFunctions holds the ActCode transform. An empty slot means the
                ' code is kept unchanged.
                If GlobalFunctions(3) <> "" Then
                    If m_ActCode.Length > 0 Then
                        m_ActCode = IXRERIA.DataLib.TextFunctions.TextFunction(m_ActCode, GlobalFunctions(3))
                    End If
                End If
            End If

        End Set
    End Property

    Public Property ActName As String
        Get
            ' In VB an unset string compares equal to "", so both an empty and an unset name are
            ' read as a single space.
            If m_ActName = "" Then
                Return " "
            End If
            ' TrimAdv is called with the double-quote character on both sides, and any double
            ' quotes left afterwards are read as two single quotes.
            Return IXRERIA.DataLib.TextFunctions.TrimAdv(m_ActName, CChar(""""), IXRERIA.DataLib.TextFunctions.SideLR.LeftAndRight).Replace(CChar(""""), "''")
        End Get
        Set(value As String)

            If value <> "" Then
                ' Slot 4 holds the ActName transform. Empty input is stored without calling it.
                If GlobalFunctions(4) <> "" Then
                    If value.Length > 0 Then
                        m_ActName = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(4))
                    End If
                Else
                    m_ActName = value
                End If
            Else
                m_ActName = value
            End If
        End Set
    End Property
    Public Property ActAtt As String
        Get
            Return m_ActAtt
        End Get
        Set(value As String)
            Dim CollumnName As String = GFsTbl(FieldNames.ActAtt.ToString).GlobalFunctionsName

            ' Slot 5 holds the ActAtt transform. Only the transformed result is cut to 60
            ' characters by Left, so a 75-character result keeps its first 60, while an
            ' untransformed value keeps its full length.
            If GlobalFunctions(5) <> "" AndAlso value.Length > 0 Then
                m_ActAtt = Left(IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(5)), 60)
            Else
                m_ActAtt = value
            End If
        End Set
    End Property
    Public ReadOnly Property IsMandatory As Boolean
        Get
            Return m_Mandatory
        End Get
    End Property

    Public Property CCrank As String
        Get
            Return m_CCrank
        End Get
        Set(value As String)
            m_CCrank = value
        End Set
    End Property
    Public Property CCname As String
        Get
            ' Quote replacement happens on read only. The stored name keeps its double quotes, and
            ' the getter assumes the setter has already run.
            Return m_CCname.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            ' TrimAdv is given the single-quote character and the left side only, which differs
            ' from the double-quote, both-sides call in ActName.
            m_CCname = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    ''' <summary>
    ''' ObsL1 to ObsL8 follow the CCname pattern: TrimAdv on a left single quote when set, and
    ''' double quotes doubled as single quotes when read.
    ''' </summary>
    Public Property ObsL1 As String
        Get
            Return m_ObsL1.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL1 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL2 As String
        Get
            Return m_ObsL2.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL2 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL3 As String
        Get
            Return m_ObsL3.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL3 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL4 As String
        Get
            Return m_ObsL4.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL4 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL5 As String
        Get
            Return m_ObsL5.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL5 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL6 As String
        Get
            Return m_ObsL6.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL6 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL7 As String
        Get
            Return m_ObsL7.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL7 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property
    Public Property ObsL8 As String
        Get
            Return m_ObsL8.Replace(CChar(""""), "''")
        End Get
        Set(value As String)
            m_ObsL8 = IXRERIA.DataLib.TextFunctions.TrimAdv(value, CChar("'"), IXRERIA.DataLib.TextFunctions.SideLR.Left)
        End Set
    End Property


End Class
''' <summary>
''' Suppresses the naming rule that expects collection class names to end in Collection.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1710")>
Friend Class txtActXTables
    Inherits Specialized.NameObjectCollectionBase

    ''' <summary>
    ''' NameObjectCollectionBase accepts duplicate keys. Lookups by key return the first entry added
    ''' under that key.
    ''' </summary>
    Public Sub [Add](Key As String, txtActXTable As txtActXTable)
        BaseAdd(Key, txtActXTable)
    End Sub

    ''' <summary>
    ''' A key that is not present yields Nothing, because DirectCast passes Nothing through.
    ''' Assigning to an unknown key adds a new entry.
    ''' </summary>
    Default Public Property Item(Key As String) As txtActXTable
        Get
            Return DirectCast(BaseGet(Key), txtActXTable)
        End Get
        Set(value As txtActXTable)
            BaseSet(Key, value)
        End Set
    End Property

    ''' <summary>
    ''' Index access follows insertion order and throws for an index outside the range 0 to Count-1.
    ''' </summary>
    Default Public Property Item(Index As Integer) As txtActXTable
        Get
            Return DirectCast(BaseGet(Index), txtActXTable)
        End Get
        Set(value As txtActXTable)
            BaseSet(Index, value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the key stored at a position, which lets callers walk keys and values in parallel by
    ''' index.
    ''' </summary>
    Public ReadOnly Property KeyName(Index As Integer) As String
        Get
            Return BaseGetKey(Index)
        End Get
    End Property
End Class
#End Region

#Region "Account IDX Structures"
''' <summary>
''' One account row. FillMe populates it, and the row also carries the activity index and
''' observation name of its definition.
''' </summary>
Public Class txtAccXTable
    Private m_AccX As Int16
    Private m_AccCode As String
    Private m_AccName As String
    Private m_AccAtt As String
    Private m_PLB As String
    Private m_Mandatory As Boolean
    ''' <summary>
    ''' Fields for the summary levels 1 to 3, the unit name and the balance name, each copied from
    ''' the line without transformation.
    ''' </summary>
    Private m_UnitName3, m_SumCode3, m_SumName3, m_SumCode2, m_SumName2, m_SumCode1, m_SumName1, m_BalanceName1 As String
    Private m_Multiply, m_MultiplySum As String
    Private m_ActX As Int16
    Private m_ObsName As String
    Private m_CCnameDef As String
    Private m_ContainsFileData As Boolean

    ''' <summary>
    ''' Unlike the activity row, this FillMe takes no code marker, so every AccCode goes straight to
    ''' the slot 0 rule.
    ''' </summary>
    Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String)
        Try
            Try
                m_Mandatory = UI.DI_DataFields("AccCode").Item(0).Mandatory
            Catch ex As Exception
                ' No Mandatory flag specified, Acc field and therefore also AccCode must ALWAYS be set
                m_Mandatory = True
            End Try

            Dim ItNum As Int16 = UI.DI_DataFields.Count
            AccX = UI.ID_AccX
            ' AccCode and SumCode3 are both assigned here, and both can raise ContainsFileData, so
            ' the flag reflects this line once FillMe finishes.
            AccAtt = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("AccAtt"), GlobalDelimiter)
            PLB = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Profit/Loss"), GlobalDelimiter)

            AccName = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("AccName"), GlobalDelimiter)
            AccCode = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("AccCode"), GlobalDelimiter)
            SumCode3 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumCode3"), GlobalDelimiter)
            UnitName3 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("UnitName3"), GlobalDelimiter)
            SumName3 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumName3"), GlobalDelimiter)
            SumCode2 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumCode2"), GlobalDelimiter)
            SumName2 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumName2"), GlobalDelimiter)
            SumCode1 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumCode1"), GlobalDelimiter)
            SumName1 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("SumName1"), GlobalDelimiter)
            BalanceName1 = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("BalanceName1"), GlobalDelimiter)

            Multiply = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Multiply"), GlobalDelimiter)
            MultiplySum = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("MultiplySum"), GlobalDelimiter)

            ' ActX and ObsName come from the field definition, not the text line, so every row
            ' filled from one definition shares them.
            ActX = UI.ID_ActX
            ObsName = UI.ObsName

            CCnameDef = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("CCnameDef"), GlobalDelimiter)

        Catch ex As Exception
            ' On failure, the fields after the failing extraction keep their previous values, and
            ' m_AccCode stays Nothing if AccCode was not reached.
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' There is no guard on Length here, so this should only be read after AccCode has been
    ''' assigned, normally by FillMe.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return m_AccCode.Length > 0
        End Get
    End Property
    ''' <summary>
    ''' This turns True when AccCode is transformed through slot 0 or SumCode3 is non-empty, and
    ''' nothing in the class sets it back to False.
    ''' </summary>
    Public ReadOnly Property ContainsFileData As Boolean
        Get
            Return m_ContainsFileData
        End Get
    End Property
    Public Property AccX As Int16
        Get
            Return m_AccX
        End Get
        Set(value As Int16)
            m_AccX = value
        End Set
    End Property
    Public Property AccCode As String
        Get
            ' TrimAdv is called with the double-quote character on both sides each time the code
            ' is read. The stored code keeps its quotes.
            Return IXRERIA.DataLib.TextFunctions.TrimAdv(m_AccCode, CChar(""""), IXRERIA.DataLib.TextFunctions.SideLR.LeftAndRight)
        End Get
        Set(value As String)
            If value <> "" Then
                ' Slot 0 holds the AccCode transform. This is the only AccCode path that raises
                ' ContainsFileData, so an untransformed code leaves the flag unchanged.
                If GlobalFunctions(0) <> "" Then
                    m_AccCode = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(0))
                    m_ContainsFileData = True
                Else
                    m_AccCode = value
                End If
            Else
                m_AccCode = value
            End If
        End Set
    End Property
    Public Property AccName As String
        Get
            ' An empty or unset name is read as a single space, the same as ActName.
            If m_AccName = "" Then
                Return " "
            End If
            Return m_AccName
        End Get
        Set(value As String)
            ' Slot 1 holds the AccName transform and is skipped for empty input.
            If GlobalFunctions(1) <> "" AndAlso value.Length > 0 Then
                m_AccName = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(1))
            Else
                m_AccName = value
            End If
        End Set
    End Property
    Public Property AccAtt As String
        Get
            Return m_AccAtt
        End Get
        Set(value As String)
            ' Slot 2 holds the AccAtt transform. Unlike ActAtt, the result is not cut to a length
            ' limit.
            If GlobalFunctions(2) <> "" AndAlso value.Length > 0 Then
                m_AccAtt = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(2))
            Else
                m_AccAtt = value
            End If
        End Set
    End Property
    Public Property PLB As String
        Get
            ' Non-numeric content is read as 0, converted to the string "0". For example, "P"
            ' reads as "0" while "-1" reads as "-1".
            If Not IsNumeric(m_PLB) Then
                Return 0
            Else
                Return m_PLB
            End If
        End Get
        Set(value As String)
            ' Empty input is stored as "0" through implicit conversion, so the getter never sees
            ' an empty string.
            If value.Length > 0 Then
                m_PLB = value
            Else
                m_PLB = 0
            End If
        End Set
    End Property
    Public ReadOnly Property IsMandatory As Boolean
        Get
            Return m_Mandatory
        End Get
    End Property
    Public Property UnitName3 As String
        Get
            Return m_UnitName3
        End Get
        Set(value As String)
            m_UnitName3 = value
        End Set
    End Property
    Public Property SumCode3 As String
        Get
            Return m_SumCode3
        End Get
        Set(value As String)
            m_SumCode3 = value
            ' Any non-empty level 3 summary code marks the row as carrying file data. Clearing the
            ' code later does not reset the flag.
            If m_SumCode3 <> "" Then m_ContainsFileData = True
        End Set
    End Property
    Public Property SumName3 As String
        Get
            Return m_SumName3
        End Get
        Set(value As String)
            m_SumName3 = value
        End Set
    End Property
    Public Property SumCode2 As String
        Get
            Return m_SumCode2
        End Get
        Set(value As String)
            m_SumCode2 = value
        End Set
    End Property
    Public Property SumName2 As String
        Get
            Return m_SumName2
        End Get
        Set(value As String)
            m_SumName2 = value
        End Set
    End Property
    Public Property SumCode1 As String
        Get
            Return m_SumCode1
        End Get
        Set(value As String)
            m_SumCode1 = value
        End Set
    End Property
    Public Property SumName1 As String
        Get
            Return m_SumName1
        End Get
        Set(value As String)
            m_SumName1 = value
        End Set
    End Property

    Public Property BalanceName1 As String
        Get
            Return m_BalanceName1
        End Get
        Set(value As String)
            m_BalanceName1 = value
        End Set
    End Property


    Public Property Multiply As String
        Get
            ' An empty or unset multiplier is read as "1". For example, a line with no Multiply
            ' field reads as "1", while "-1" is returned as it is.
            If m_Multiply = "" Then
                Return "1"
            Else
                Return m_Multiply
            End If
        End Get
        Set(value As String)
            m_Multiply = value
        End Set
    End Property
    Public Property MultiplySum As String
        Get
            ' Same default as Multiply: empty or unset reads as "1".
            If m_MultiplySum = "" Then
                Return "1"
            Else
                Return m_MultiplySum
            End If
        End Get
        Set(value As String)
            m_MultiplySum = value
        End Set
    End Property
    Public Property ActX As Int16
        Get
            Return m_ActX
        End Get
        Set(value As Int16)
            m_ActX = value
        End Set
    End Property
    Public Property ObsName As String
        Get
            Return m_ObsName
        End Get
        Set(value As String)
            m_ObsName = value
        End Set
    End Property
    ''' <summary>
    ''' Default cost-centre name taken from the line, stored without transformation.
    ''' </summary>
    Public Property CCnameDef As String
        Get
            Return m_CCnameDef
        End Get
        Set(value As String)
            m_CCnameDef = value
        End Set
    End Property
End Class
''' <summary>
''' Keyed collection of account rows with the same duplicate-key and missing-key behaviour as the
''' activity collection.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1710")>
Friend Class txtAccXTables
    Inherits Specialized.NameObjectCollectionBase

    Public Sub [Add](Key As String, txtAccXTable As txtAccXTable)
        BaseAdd(Key, txtAccXTable)
    End Sub

    Default Public Property Item(Key As String) As txtAccXTable
        Get
            Return DirectCast(BaseGet(Key), txtAccXTable)
        End Get
        Set(value As txtAccXTable)
            BaseSet(Key, value)
        End Set
    End Property

    Default Public Property Item(Index As Integer) As txtAccXTable
        Get
            Return DirectCast(BaseGet(Index), txtAccXTable)
        End Get
        Set(value As txtAccXTable)
            BaseSet(Index, value)
        End Set
    End Property

    Public ReadOnly Property KeyName(Index As Integer) As String
        Get
            Return BaseGetKey(Index)
        End Get
    End Property
End Class

#End Region

#Region "Attributes IDX Structures"

''' <summary>
''' Attribute row holding the optional Extra and GenAtt fields of a line.
''' </summary>
Friend Class txtAttributesTable
    ''' <summary>
    ''' Starts at 1 and is not touched by FillMe, so it stays 1 unless a caller assigns it.
    ''' </summary>
    Private m_OpeningBalance As Byte = 1
    Private m_Extra As String
    Private m_GenAtt As String
    Private m_Mandatory As Boolean

    ''' <summary>
    ''' A field is read only when its definition exists. Mandatory comes only from Extra's first
    ''' definition, so it stays False when Extra is not defined.
    ''' </summary>
    Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String)
        Try
            If Not IsNothing(UI.DI_DataFields("Extra")) Then
                Extra = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Extra"), GlobalDelimiter)
                m_Mandatory = UI.DI_DataFields("Extra").Item(0).Mandatory
            End If
            If Not IsNothing(UI.DI_DataFields("GenAtt")) Then
                GenAtt = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("GenAtt"), GlobalDelimiter)
            End If
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Always True, so attribute rows are never rejected through this check.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return True
        End Get
    End Property
    Public Property OpeningBalance As Byte
        Get
            Return m_OpeningBalance
        End Get
        Set(value As Byte)
            m_OpeningBalance = value
        End Set
    End Property
    Public Property Extra As String
        Get
            Return m_Extra
        End Get
        Set(value As String)
            ' Slot 7 holds the Extra transform and is skipped for empty input.
            If GlobalFunctions(7) <> "" AndAlso value.Length > 0 Then
                m_Extra = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(7))
            Else
                m_Extra = value
            End If
        End Set
    End Property
    Public Property GenAtt As String
        Get
            Return m_GenAtt
        End Get
        Set(value As String)
            ' Slot 8 holds the GenAtt transform and is skipped for empty input.
            If GlobalFunctions(8) <> "" AndAlso value.Length > 0 Then
                m_GenAtt = IXRERIA.DataLib.TextFunctions.TextFunction(value, GlobalFunctions(8))
            Else
                m_GenAtt = value
            End If
        End Set
    End Property
    Public ReadOnly Property IsMandatory As Boolean
        Get
            Return m_Mandatory
        End Get
    End Property
End Class
<SuppressMessage("Microsoft.Naming", "CA1710")>
Friend Class txtAttributesTables
    Inherits Specialized.NameObjectCollectionBase

    Public Sub [Add](Key As String, txtAttributesTable As txtAttributesTable)
        BaseAdd(Key, txtAttributesTable)
    End Sub

    Default Public Property Item(Key As String) As txtAttributesTable
        Get
            Return DirectCast(BaseGet(Key), txtAttributesTable)
        End Get
        Set(value As txtAttributesTable)
            BaseSet(Key, value)
        End Set
    End Property

    Default Public Property Item(Index As Integer) As txtAttributesTable
        Get
            Return DirectCast(BaseGet(Index), txtAttributesTable)
        End Get
        Set(value As txtAttributesTable)
            BaseSet(Index, value)
        End Set
    End Property

    Public ReadOnly Property KeyName(Index As Integer) As String
        Get
            Return BaseGetKey(Index)
        End Get
    End Property
End Class
#End Region

#Region "Dates IDX Structures"



''' <summary>
''' Date row built from separate day, month and year fields. It flags opening-balance dates,
''' replaces invalid dates with the definition's RateDate, and formats the result month first.
''' </summary>
Friend Class txtDatesTable
    Private m_ID_DateName As Int16
    Private m_Year As String
    Private m_Month As String
    Private m_Day As String
    Private m_Mandatory As Boolean
    ''' <summary>
    ''' Set by the Day and Month setters when they receive zero. FillMe overwrites it in every
    ''' branch of its date check unless that check throws.
    ''' </summary>
    Private m_OpeningBalanceDate As Boolean
    Private m_ReplaceInvalidDate As Date
    ''' <summary>
    ''' When True, SqlBulkTxtDate falls back to m_ReplaceInvalidDate for dates that rolled over and
    ''' cannot be explained by a zero day or month.
    ''' </summary>
    Private m_DoReplaceInvalidDate As Boolean

    Sub FillMe(ByVal inLine As String, ByVal UI As DI_UI_Field, ByVal GlobalDelimiter As String)
        Try
            ID_DateName = UI.ID_DateName

            ' RateDate is taken as a fallback only when it is later than the 1900 cutoff. FillMe
            ' may still change the flag after the date check below.
            If Not IsDBNull(UI.RateDate) Then
                If UI.RateDate > #1/1/1900# Then
                    m_DoReplaceInvalidDate = True
                    m_ReplaceInvalidDate = UI.RateDate
                End If
            End If

            ' Day and Month are assigned first so their setters can flag zeros. Year goes through
            ' its own setter, which blanks non-numeric input.
            Day = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Day"), GlobalDelimiter)
            Month = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Month"), GlobalDelimiter)
            Year = IXRERIA.DataLib.TextFunctions.TextParts(inLine, UI.DI_DataFields("Year"), GlobalDelimiter)
            ' A two-digit year is widened by parsing 1/1/YY, which applies the current culture's
            ' two-digit-year rule. Using 1 for both day and month keeps the parse independent of
            ' the culture's day-month order.
            If Year.Length = 2 And IsNumeric(Year) Then
                Year = CStr(DatePart(DateInterval.Year, CDate("1/1/" + Year), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            End If

            Dim IsValidDate As Boolean = False
            Try
                Dim tmpDatum As Date
                Dim DayTemp, MonthTemp, YearTemp As Integer

                ' Values above 25000 are read as OLE Automation date serials, for example a
                ' spreadsheet date placed in a day column. Only the matching part is kept and
                ' written back, so later reads see a plain number.
                If CLng(Day) > 25000 Then
                    DayTemp = Date.FromOADate(CDbl(Day)).Day
                    Day = DayTemp
                Else
                    DayTemp = CInt(Day)
                End If

                If CLng(Month) > 25000 Then
                    MonthTemp = Date.FromOADate(CDbl(Month)).Month
                    Month = MonthTemp
                Else
                    MonthTemp = CInt(Month)
                End If

                If CLng(Year) > 25000 Then
                    YearTemp = Date.FromOADate(CDbl(Year)).Year
                    Year = YearTemp
                Else
                    YearTemp = CInt(Year)
                End If

                ' DateSerial rolls over out-of-range parts: day 0 gives the last day of the
                ' previous month, month 0 gives December of the previous year, and 31 February
                ' moves into March. The round-trip comparison below detects this.
                tmpDatum = DateSerial(YearTemp, MonthTemp, DayTemp)

                If IsDate(tmpDatum.ToShortDateString) Then
                    IsValidDate = True
                    ' All three parts survive DateSerial unchanged, so this is an ordinary date
                    ' and not an opening balance.
                    If tmpDatum.Day = DayTemp AndAlso tmpDatum.Month = MonthTemp AndAlso tmpDatum.Year = YearTemp Then
                        m_OpeningBalanceDate = False
                    ElseIf YearTemp > 1899 AndAlso YearTemp < Now.Year + 100 Then
                        If DayTemp = 0 Or MonthTemp = 0 Then
                            m_OpeningBalanceDate = True
                        Else
                            m_OpeningBalanceDate = False
                            IsValidDate = False
                        End If
                    Else
                        m_OpeningBalanceDate = False
                        IsValidDate = False
                    End If
                Else
                    m_OpeningBalanceDate = False
                    IsValidDate = False
                End If


            Catch ex As Exception
                ' Any failed conversion, such as an empty or non-numeric part, marks the date
                ' invalid.
                IsValidDate = False
            End Try


            'Check for invalid Date
            If Not IsValidDate Then
                ' An invalid date is overwritten with RateDate's parts, and replacement is
                ' switched on. This happens even when RateDate failed the cutoff check above.
                m_DoReplaceInvalidDate = True
                Day = CStr(UI.RateDate.Day)
                Month = CStr(UI.RateDate.Month)
                Year = CStr(UI.RateDate.Year)
                m_ReplaceInvalidDate = UI.RateDate
            Else
                ' A valid date clears the replacement flag, even if it was set from RateDate at
                ' the start, so SqlBulkTxtDate never substitutes for a parsed date.
                m_DoReplaceInvalidDate = False
            End If

            ' Mandatory comes from the first definition of the Year field.
            m_Mandatory = UI.DI_DataFields("Year").Item(0).Mandatory
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-parses the output of SqlBulkTxtDate rather than the fields. The result "0" splits into
    ''' one part and fails the count check.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Try
                Dim tmpDatum As Date

                Dim aSqlBulkTxtDate() As String = Split(SqlBulkTxtDate, "/")
                If UBound(aSqlBulkTxtDate) <> 2 Then
                    Return False
                End If
                ' The output is month first, so index 0 holds the month even though it is read
                ' into DayTemp, and index 1 holds the day. The DateSerial call and the comparison
                ' use them consistently; for example, "3/15/2021" round-trips and returns True.
                Dim MonthTemp As Integer = aSqlBulkTxtDate(1)
                Dim DayTemp As Integer = aSqlBulkTxtDate(0)
                Dim YearTemp As Integer = aSqlBulkTxtDate(2)

                tmpDatum = DateSerial(YearTemp, DayTemp, MonthTemp)

                If tmpDatum.Day = MonthTemp AndAlso tmpDatum.Month = DayTemp AndAlso tmpDatum.Year = YearTemp AndAlso IsDate(tmpDatum.ToShortDateString) Then
                    Return True
                Else
                    Return False
                End If
            Catch
                Return False
            End Try
        End Get
    End Property
    Public Property ID_DateName As Int16
        Get
            Return m_ID_DateName
        End Get
        Set(value As Int16)
            m_ID_DateName = value
        End Set
    End Property
    Public Property Year As String
        Get
            Return m_Year
        End Get
        Set(value As String)
            ' Any numeric non-zero year is kept. Zero is kept only in its two-character form "00",
            ' so it can be widened later; "0" and "abc" both become "".
            If IsNumeric(value) Then
                If Val(value) <> 0 Then
                    m_Year = value
                Else
                    If Len(value) = 2 Then
                        m_Year = value
                    Else
                        m_Year = ""
                    End If
                End If
            Else
                m_Year = ""
            End If
        End Set
    End Property
    Public Property Month As String
        Get
            Return m_Month
        End Get
        Set(value As String)
            ' A zero month flags an opening balance but is still stored, so the date check sees
            ' month 0.
            If (IsNumeric(value) AndAlso CDbl(value) = 0) Then
                m_OpeningBalanceDate = True
            End If
            m_Month = value
        End Set
    End Property
    Public Property Day As String
        Get
            Return m_Day
        End Get
        Set(value As String)
            ' A zero day flags an opening balance and leaves m_Day at its previous value instead
            ' of storing the zero.
            If (IsNumeric(value) AndAlso CDbl(value) = 0) Then
                m_OpeningBalanceDate = True
            Else
                m_Day = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a String compatible with SQL BULK INSERT
    ''' </summary>
    Public ReadOnly Property SqlBulkTxtDate As String
        Get
            'Construct Text Date from Day, Month and Year
            Try
                Dim tmpDatum As Date

                ' CInt throws on an empty or non-numeric part, and that case falls through to the
                ' "0" result in the Catch.
                Dim DayTemp As Integer = CInt(Day)
                Dim MonthTemp As Integer = CInt(Month)
                Dim YearTemp As Integer = CInt(Year)

                tmpDatum = DateSerial(YearTemp, MonthTemp, DayTemp)

                If IsDate(tmpDatum.ToShortDateString) Then
                    If tmpDatum.Day = DayTemp AndAlso tmpDatum.Month = MonthTemp AndAlso tmpDatum.Year = YearTemp Then
                        ' The output is month first, for example Day 15, Month 3, Year 2021 gives
                        ' "3/15/2021".
                        Return CStr(Month) & "/" & CStr(Day) & "/" & CStr(Year)
                    Else
                        If IsNumeric(MonthTemp) AndAlso MonthTemp = 0 Then
                            ' Month 0 becomes the first of January of that year, so Month 0, Year
                            ' 2021 gives "1/1/2021".
                            Return "1/1/" & CStr(Year)
                        ElseIf IsNumeric(DayTemp) AndAlso DayTemp = 0 AndAlso MonthTemp < 13 Then
                            ' Day 0 with a month up to 12 becomes the first of that month, so Day
                            ' 0, Month 4, Year 2021 gives "4/1/2021".
                            Return CStr(Month) & "/" & CStr(1) & "/" & CStr(Year)
                        ElseIf m_DoReplaceInvalidDate Then
                            ' Any other rolled-over date is replaced by RateDate's parts, in the
                            ' same month-first order.
                            Return CStr(m_ReplaceInvalidDate.Month) & "/" & CStr(m_ReplaceInvalidDate.Day) & "/" & CStr(m_ReplaceInvalidDate.Year)
                        Else
                            ' "0" means there is no usable date; IsValid turns this into False.
                            Return "0"
                        End If
                    End If
                Else
                    Return "0"
                End If

            Catch
                'Invalid Date
                Return "0"
            End Try
        End Get
    End Property
    ''' <summary>
    ''' True when the source gave a zero day or month for a year in range, as decided by FillMe.
    ''' </summary>
    Public ReadOnly Property OpeningBalanceDate As Boolean
        Get
            Return m_OpeningBalanceDate
        End Get
    End Property
    Public ReadOnly Property IsMandatory As Boolean
        Get
            Return m_Mandatory
        End Get
    End Property
End Class
''' <summary>
''' Keyed collection of date rows with the same duplicate-key and missing-key behaviour as the other
''' collections.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1710")>
Friend Class txtDatesTables
    Inherits Specialized.NameObjectCollectionBase

    Public Sub [Add](Key As String, txtDatesTable As txtDatesTable)
        BaseAdd(Key, txtDatesTable)
    End Sub

    Default Public Property Item(Key As String) As txtDatesTable
        Get
            Return DirectCast(BaseGet(Key), txtDatesTable)
        End Get
        Set(value As txtDatesTable)
            BaseSet(Key, value)
        End Set
    End Property

    Default Public Property Item(Index As Integer) As txtDatesTable
        Get
            Return DirectCast(BaseGet(Index), txtDatesTable)
        End Get
        Set(value As txtDatesTable)
            BaseSet(Index, value)
        End Set
    End Property

    Public ReadOnly Property KeyName(Index As Integer) As String
        Get
            Return BaseGetKey(Index)
        End Get
    End Property
End Class
#End Region
