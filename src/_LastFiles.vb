Imports System.IO

''' <summary>
''' Liste der zuletzt geöffneten oder gespeicherten Symboldateien, eine Zeile je Datei, die neueste zuerst.
''' </summary>
Public Module _LastFiles

    Public Const MaxLastFiles As Integer = 10

    ''' <summary>Die Dateien der Liste, die es noch gibt.</summary>
    Public Function GetLastFiles(ByVal Datafile As String) As List(Of FileInfo)
        Dim Liste As New List(Of FileInfo)
        If File.Exists(Datafile) Then
            For Each Zeile As String In File.ReadAllLines(Datafile)
                If Zeile <> "" AndAlso File.Exists(Zeile) Then Liste.Add(New FileInfo(Zeile))
            Next
        End If
        Return Liste
    End Function

    ''' <summary>Setzt die Datei an den Anfang der Liste (oder nimmt sie heraus).</summary>
    Public Sub AddLastFile(ByVal Datafile As String, ByVal Datei As String, Optional ByVal Entfernen As Boolean = False)
        Dim Zeilen As New List(Of String)
        If Not Entfernen Then Zeilen.Add(Datei)
        For Each fi As FileInfo In GetLastFiles(Datafile)
            If fi.FullName <> Path.GetFullPath(Datei) AndAlso Zeilen.Count < MaxLastFiles Then Zeilen.Add(fi.FullName)
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(Datafile))
        File.WriteAllLines(Datafile, Zeilen)
    End Sub

    Public Sub ClearLastFiles(ByVal Datafile As String)
        If File.Exists(Datafile) Then File.Delete(Datafile)
    End Sub

End Module
