' Stand-in (stubs/): Microsoft.Office.Interop.Excel, the interop assembly of Microsoft Excel, as far
' as Tabelle/src/Tabelle.vb calls it. Excel is a host program that does not exist here. This
' plain stand-in keeps the cell values it is given; when the application is made visible it writes
' each worksheet as a tab-separated text file into the temp folder and prints that file's path.
' Application carries the ProgId "Excel.Application.16", so that CreateObject finds it in the
' program folder (Mono's Microsoft.VisualBasic looks there for a class with that ProgId).

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

#Region " Anwendung "

    <ProgId("Excel.Application.16")>
    Public Class Application

        Private blnVisible As Boolean = False
        Friend AktivesBlatt As Worksheet

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks

        ''' <summary>Der zuletzt mit Select gewählte Bereich (spät gebunden: NumberFormat, Font.Bold, Delete).</summary>
        Public Property Selection As Object

        Public Property UserControl As Boolean

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>Beim Einblenden wird jedes Arbeitsblatt als Textdatei (Tabulator getrennt) in den Temp-Ordner geschrieben.</summary>
        Public Property Visible As Boolean
            Get
                Return blnVisible
            End Get
            Set(ByVal value As Boolean)
                blnVisible = value
                If value Then
                    For Each wb As Workbook In Workbooks
                        For Each ws As Worksheet In wb.Worksheets
                            Console.WriteLine("Excel (Platzhalter): " & ws.AlsTextDateiSchreiben())
                        Next
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Range(ByVal Zelle As Object) As Range
            Get
                Return AktivesBlatt.Range(Zelle)
            End Get
        End Property

        Public ReadOnly Property Columns(ByVal Bereich As Object) As Range
            Get
                Return AktivesBlatt.Columns(Bereich)
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal Bereich As Object) As Range
            Get
                Return AktivesBlatt.Rows(Bereich)
            End Get
        End Property

        Public Sub Quit()
        End Sub

    End Class

#End Region

#Region " Mappen und Blätter "

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly Anwendung As Application
        Private ReadOnly Liste As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            Anwendung = app
        End Sub

        Public Function Add() As Workbook
            Dim wb As New Workbook(Anwendung)
            Liste.Add(wb)
            wb.Worksheets.Add()
            Return wb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Liste.ToList().GetEnumerator()
        End Function

    End Class

    Public Class Workbook

        Friend Sub New(ByVal app As Application)
            Worksheets = New Sheets(app)
        End Sub

        Public ReadOnly Property Worksheets As Sheets

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub

    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly Anwendung As Application
        Private ReadOnly Liste As New List(Of Worksheet)

        Friend Sub New(ByVal app As Application)
            Anwendung = app
        End Sub

        ''' <summary>Nummer (ab 1) oder Name des Blatts.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then Return Liste.Find(Function(w) w.Name = CStr(Index))
                Return Liste(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Liste.Count
            End Get
        End Property

        ''' <summary>Ein neues Blatt wird wie in Excel vorne eingefügt und aktiv.</summary>
        Public Function Add() As Object
            Dim ws As New Worksheet(Anwendung) With {.Name = "Tabelle" & (Liste.Count + 1)}
            Liste.Insert(0, ws)
            Anwendung.AktivesBlatt = ws
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Liste.ToList().GetEnumerator()
        End Function

    End Class

    Public Class Worksheet

        Friend ReadOnly Anwendung As Application
        ''' <summary>Zellwerte nach (Zeile, Spalte), beide ab 1.</summary>
        Friend ReadOnly Zellen As New Dictionary(Of Point, Object)

        Friend Sub New(ByVal app As Application)
            Anwendung = app
        End Sub

        Public Property Name As String = ""

        Public ReadOnly Property Range(ByVal Zelle As Object) As Range
            Get
                Return New Range(Me, CStr(Zelle))
            End Get
        End Property

        Public ReadOnly Property Columns(ByVal Bereich As Object) As Range
            Get
                Return New Range(Me, CStr(Bereich))
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal Bereich As Object) As Range
            Get
                Return New Range(Me, CStr(Bereich))
            End Get
        End Property

        ''' <summary>Schreibt das Blatt Tabulator getrennt in den Temp-Ordner und gibt den Pfad zurück.</summary>
        Friend Function AlsTextDateiSchreiben() As String
            Dim intZeilen As Integer = 0, intSpalten As Integer = 0
            For Each p As Point In Zellen.Keys
                intZeilen = Math.Max(intZeilen, p.Y)
                intSpalten = Math.Max(intSpalten, p.X)
            Next
            Dim strDateiName As String = Regex.Replace(Name, "[^A-Za-z0-9_-]+", "_")
            Dim strPfad As String = Path.Combine(Path.GetTempPath(), "BeTa7_Excel_" & strDateiName & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
            Using sw As New StreamWriter(strPfad, False, New System.Text.UTF8Encoding(False))
                For z As Integer = 1 To intZeilen
                    Dim teile(intSpalten - 1) As String
                    For s As Integer = 1 To intSpalten
                        Dim wert As Object = Nothing
                        Zellen.TryGetValue(New Point(s, z), wert)
                        teile(s - 1) = Regex.Replace(Convert.ToString(wert), "[\t\r\n]", " ")
                    Next
                    sw.WriteLine(String.Join(vbTab, teile))
                Next
            End Using
            Return strPfad
        End Function

    End Class

#End Region

#Region " Bereiche "

    Public Class Range

        Private ReadOnly Blatt As Worksheet
        ' Erste und letzte Zeile/Spalte; 0 heißt "ganze Zeile" bzw. "ganze Spalte".
        Private ReadOnly intZeile1, intZeile2, intSpalte1, intSpalte2 As Integer

        ''' <summary>Adressen wie "B3", "A:A" oder "12:15".</summary>
        Friend Sub New(ByVal ws As Worksheet, ByVal strAdresse As String)
            Blatt = ws
            Dim teile As String() = strAdresse.ToUpperInvariant().Split(":"c)
            Dim a As Match = Regex.Match(teile(0), "^([A-Z]*)([0-9]*)$")
            Dim b As Match = Regex.Match(teile(teile.Length - 1), "^([A-Z]*)([0-9]*)$")
            intSpalte1 = SpaltenNummer(a.Groups(1).Value) : intSpalte2 = SpaltenNummer(b.Groups(1).Value)
            intZeile1 = If(a.Groups(2).Value = "", 0, CInt(a.Groups(2).Value))
            intZeile2 = If(b.Groups(2).Value = "", 0, CInt(b.Groups(2).Value))
        End Sub

        Private Shared Function SpaltenNummer(ByVal strBuchstaben As String) As Integer
            Dim n As Integer = 0
            For Each c As Char In strBuchstaben
                n = n * 26 + (AscW(c) - 64)
            Next
            Return n
        End Function

        ''' <summary>Wert der ersten Zelle; ein führender Apostroph kennzeichnet Text und wird wie in Excel nicht gespeichert.</summary>
        Public Property Value As Object
            Get
                Dim wert As Object = Nothing
                Blatt.Zellen.TryGetValue(New Point(intSpalte1, intZeile1), wert)
                Return wert
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then value = CStr(value).Substring(1)
                Blatt.Zellen(New Point(intSpalte1, intZeile1)) = value
            End Set
        End Property

        Public Property NumberFormat As Object

        Public ReadOnly Property Font As New Font

        Public Function [Select]() As Object
            Blatt.Anwendung.Selection = Me
            Return True
        End Function

        ''' <summary>Ganze Zeilen werden entfernt und die Zeilen darunter rücken nach oben; sonst werden die Zellen geleert.</summary>
        Public Function Delete() As Object
            Dim alt As New Dictionary(Of Point, Object)(Blatt.Zellen)
            Blatt.Zellen.Clear()
            For Each kv As KeyValuePair(Of Point, Object) In alt
                Dim p As Point = kv.Key
                Dim blnDrin As Boolean = (intZeile1 = 0 OrElse (p.Y >= intZeile1 AndAlso p.Y <= intZeile2)) AndAlso
                                         (intSpalte1 = 0 OrElse (p.X >= intSpalte1 AndAlso p.X <= intSpalte2))
                If blnDrin Then Continue For
                If intSpalte1 = 0 AndAlso p.Y > intZeile2 Then p = New Point(p.X, p.Y - (intZeile2 - intZeile1 + 1))
                Blatt.Zellen(p) = kv.Value
            Next
            Return True
        End Function

    End Class

    Public Class Font
        Public Property Bold As Object
    End Class

    Public Class Shape
        Public Sub Delete()
        End Sub
    End Class

#End Region

End Namespace
