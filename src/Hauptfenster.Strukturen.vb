Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Group record that carries an XML-side identifier (XMLID) next to its own ID. NoTabel is a
    ''' string array, with NoTabelGesamt as a separate integer beside it.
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

    ''' <summary>
    ''' Symbol group, DimensionX by DimensionY in size, linked to its group through GroupID. It
    ''' holds one Main variant plus further variants in Variante.
    ''' </summary>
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
        Public Main As SVariante
        Public Variante() As SVariante
        Public NoTabelSG() As String
        Public NoTabelGesamtSG As Integer
    End Structure

    ''' <summary>
    ''' Each variant keeps its own element list; Rotate and RotateID are separate integers.
    ''' </summary>
    Private Structure SVariante
        Public Rotate As Integer
        Public Elemente() As SElement
        Public Clear As Boolean
        Public RotateID As Integer
    End Structure

    ''' <summary>
    ''' Public, unlike the other three structures. Dim fields in a VB structure are public, so all
    ''' five fields are accessible from outside.
    ''' </summary>
    Public Structure SElement
        Dim X As Integer
        Dim Y As Integer
        Dim FlexibleX As Integer
        Dim FlexibleY As Integer
        Dim SymNr As Integer
    End Structure
End Class
