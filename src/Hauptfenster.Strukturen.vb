Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Structures are value types: assigning an SGroup copies its fields, but NoTabel is an array
    ''' reference, so a copy and the original share its contents. The array stays Nothing until it
    ''' is sized.
    ''' </summary>
    Private Structure SGroup
        Public ID As Integer
        Public XMLID As Integer
        Public Name As String
        Public Icon As Integer
        Public Clear As Boolean
        Public NoTabel() As String
        Public NoTabelGesamt As Integer
    End Structure

    Private Structure SSymbolGroup
        Public Name As String
        Public DimensionX As Integer
        Public DimensionY As Integer
        Public Flexible As String
        Public Info As String
        Public XMLID As Integer
        Public GroupID As Integer
        Public SymbolGroupID As Integer
        Public Clear As Boolean
        ''' <summary>
        ''' Main is stored inline, so reading it yields a copy. Its Elemente array is still shared
        ''' with the stored value.
        ''' </summary>
        Public Main As SVariante
        ''' <summary>
        ''' Variante is Nothing until ReDim, so check it before reading its length or items.
        ''' </summary>
        Public Variante() As SVariante
        Public NoTabelSG() As String
        Public NoTabelGesamtSG As Integer
    End Structure

    Private Structure SVariante
        Public Rotate As Integer
        Public Elemente() As SElement
        Public Clear As Boolean
        Public RotateID As Integer
    End Structure

    ''' <summary>
    ''' SElement is the only Public structure here, so only it can appear in members visible outside
    ''' this class. Dim fields in a Structure are Public.
    ''' </summary>
    Public Structure SElement
        Dim X As Integer
        Dim Y As Integer
        Dim FlexibleX As Integer
        Dim FlexibleY As Integer
        Dim SymNr As Integer
    End Structure
End Class
