Imports System.IO
Imports Symbolgruppen_Editor2021

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Jeder Test arbeitet auf einer frischen Kopie von stubs/WDP, mit eigener Optionsdatei (XDG_CONFIG_HOME), und
''' startet das Programm über die Standardinstanz von Hauptfenster, wie My.Application es tut.
''' </summary>
Public Class Umgebung
    Implements IDisposable

    Public ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "sge_" & Guid.NewGuid.ToString("N"))
    Public ReadOnly WDP As String = Path.Combine(Ordner, "WDP")

    ''' <summary>Windows Forms setzt sonst seinen SynchronizationContext: xunit ließe dann Fortsetzungen in der Schleife eines Dialogs laufen.</summary>
    Shared Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
    End Sub

    Public Sub New(Optional ByVal Optionen As String = "")
        Dim Stubs As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(Stubs, "stubs", "WDP"))
            Stubs = Path.GetDirectoryName(Stubs)
        Loop
        Kopieren(Path.Combine(Stubs, "stubs", "WDP"), WDP)
        ' Wie bei einem frischen Programmstart: was das Modul Init aus einem früheren Test noch hält, gilt nicht.
        Init.LetzteVorlage = ""
        Init.Beta = False
        Init.LetzterVorlagenpfad = ""
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Ordner, "config"))
        Directory.CreateDirectory(Path.Combine(Ordner, "config", "Symbolgruppen Editor 2021"))
        File.WriteAllText(OptionsDatei, "<?xml version=""1.0""?><Daten><Abschnitt Name=""Option""><Eintrag Name=""WDP Verzeichnis"" Wert=""" & WDP & """ /><Eintrag Name=""Bildordner"" Wert=""" & Ordner & """ />" & Optionen & "</Abschnitt></Daten>")
    End Sub

    Public ReadOnly Property OptionsDatei As String
        Get
            Return Path.Combine(Ordner, "config", "Symbolgruppen Editor 2021", "SGE_Optionen.xml")
        End Get
    End Property

    Private Shared Sub Kopieren(ByVal Quelle As String, ByVal Ziel As String)
        Directory.CreateDirectory(Ziel)
        For Each Datei As String In Directory.GetFiles(Quelle)
            File.Copy(Datei, Path.Combine(Ziel, Path.GetFileName(Datei)))
        Next
        For Each Unterordner As String In Directory.GetDirectories(Quelle)
            Kopieren(Unterordner, Path.Combine(Ziel, Path.GetFileName(Unterordner)))
        Next
    End Sub

    ''' <summary>Startet das Programm: die Standardinstanz wird gezeigt und ihr Load läuft.</summary>
    Public Function Starten() As Hauptfenster
        Dim Fenster As Hauptfenster = Symbolgruppen_Editor2021.My.MyProject.Forms.Hauptfenster
        Fenster.Show()
        Application.DoEvents()
        Return Fenster
    End Function

    ''' <summary>
    ''' Beantwortet den nächsten modalen Dialog vom Typ T aus dem Test heraus: ein Timer findet ihn und führt
    ''' Antwort aus (Werte setzen, OK klicken oder DialogResult setzen).
    ''' </summary>
    Public Shared Sub Beantworte(Of T As Form)(ByVal Antwort As Action(Of T))
        Dim Uhr As New Timer With {.Interval = 100}
        Dim Takte As Integer = 0
        Dim Beantwortet As T = Nothing
        AddHandler Uhr.Tick, Sub()
                                 Takte += 1
                                 ' Eine Antwort, die kam, bevor der Dialog in seiner Schleife war, geht verloren: dann noch einmal.
                                 If Beantwortet IsNot Nothing Then
                                     If Not Beantwortet.Visible Then
                                         Uhr.Stop()
                                         Uhr.Dispose()
                                     ElseIf Takte Mod 5 = 0 Then
                                         Antwort(Beantwortet)
                                     End If
                                     Exit Sub
                                 End If
                                 ' Der oberste, zuletzt geöffnete Dialog: aus einem Dialog heraus kann ein weiterer modal aufgehen.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse
                                     If TypeOf f Is T AndAlso f.Visible AndAlso f.Modal Then
                                         Beantwortet = CType(f, T)
                                         Takte = 0
                                         Antwort(Beantwortet)
                                         Exit Sub
                                     End If
                                 Next
                                 ' Kam der erwartete Dialog nicht, schließt ein anderer offener Dialog, damit der Test scheitert statt zu hängen.
                                 If Takte > 50 Then
                                     Uhr.Stop()
                                     Uhr.Dispose()
                                     For Each f As Form In Application.OpenForms
                                         If f.Modal Then f.DialogResult = DialogResult.Cancel
                                     Next
                                 End If
                             End Sub
        Uhr.Start()
    End Sub

    ''' <summary>Wählt im nächsten Dateidialog die Datei (Text des Namensfeldes, dann der Knopf „Open“).</summary>
    Public Shared Sub BeantworteDateidialog(ByVal Datei As String, Optional ByVal Danach As Action = Nothing)
        Dim Offen As Stopwatch = Nothing
        ' Der Dateidialog von Mono erzeugt im Hintergrund Vorschaubilder; wer ihn sofort schließt, verklemmt ihn.
        Beantworte(Of Form)(Sub(f)
                                If Offen Is Nothing Then Offen = Stopwatch.StartNew
                                If Offen.ElapsedMilliseconds < 900 Then Exit Sub
                                If Danach IsNot Nothing Then Danach()
                                Danach = Nothing
                                WähleDatei(f, Datei)
                            End Sub)
    End Sub

    Public Shared Sub WähleDatei(ByVal Dialog As Form, ByVal Datei As String)
        For Each c As Control In Dialog.Controls
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = Datei
        Next
        For Each c As Control In Dialog.Controls
            If TypeOf c Is Button AndAlso c.Text = "Open" Then CType(c, Button).PerformClick()
        Next
    End Sub

    ''' <summary>Ein einfarbiges Bild als PNG-Datei im Testordner.</summary>
    Public Function Bilddatei(ByVal Name As String, ByVal Farbe As Color) As String
        Directory.CreateDirectory(Path.Combine(Ordner, "Bilder"))
        Dim Datei As String = Path.Combine(Ordner, "Bilder", Name & ".png")
        Using b As New Bitmap(56, 56), g As Graphics = Graphics.FromImage(b)
            g.Clear(Farbe)
            b.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Return Datei
    End Function

    ''' <summary>Ein Mausklick auf ein Steuerelement, wie ihn Windows Forms meldet.</summary>
    Public Shared Sub Klicke(ByVal c As Control, ByVal Taste As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(Taste, 1, x, y, 0)})
    End Sub

    ''' <summary>Beantwortet die nächste MessageBox (oder einen anderen modalen Dialog) mit Ergebnis.</summary>
    Public Shared Sub BeantworteMeldung(ByVal Ergebnis As DialogResult)
        Beantworte(Of Form)(Sub(f) f.DialogResult = Ergebnis)
    End Sub

    ''' <summary>Schließt das Programm (ohne Rückfrage) und startet es neu, wie ein Benutzer es täte.</summary>
    Public Function Neustart() As Hauptfenster
        Schließen()
        Return Starten()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Schließen()
        For Each Offen As Form In Application.OpenForms.Cast(Of Form).ToArray
            Offen.Close()
        Next
        Try
            Directory.Delete(Ordner, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Shared Sub Schließen()
        Dim Fenster As Hauptfenster = Symbolgruppen_Editor2021.My.MyProject.Forms.Hauptfenster
        Init.ChangeSymbol = False
        Init.ChangeTemplate = False
        ' Mono löscht beim Entsorgen die Auswahl der Tabellen und meldet SelectionChanged an Tabellen, die schon entsorgt sind.
        Try
            Fenster.Close()
            Symbolgruppen_Editor2021.My.MyProject.Forms.Hauptfenster = Nothing
        Catch ex As Exception When ex.StackTrace.Contains("Dispose")
            Dim Formulare As Object = Symbolgruppen_Editor2021.My.MyProject.Forms
            Formulare.GetType.GetField("m_Hauptfenster", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).SetValue(Formulare, Nothing)
        End Try
    End Sub
End Class
