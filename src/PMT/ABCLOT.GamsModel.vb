' Writes the form's product and column data to a text file picked in a save dialog, building every
' line from numbered resource strings plus values read from the form's arrays. The output order is
' fixed: opening lines, a product list, a column list, one block for a column-indexed vector and
' four for product-indexed vectors, a per-product line block, a product-by-column table, then a
' run of constant resource lines. Every array is read from index 1 up to _productCount or
' _columnCount, so each must hold at least that many entries. Nothing is written when the dialog
' is cancelled.
Imports System.IO

Namespace PMT
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form

    '=================================================================================
    Sub GAMSModellSchreiben(ByVal Version As String)
        Dim i As Integer, j As Integer
        Dim Inhalt As String, Eintrag As String, Pfad As String
        Dim SD1 As SaveFileDialog, Dateiname As String, Wert As String
        'Datei speichern
        SD1 = CType(GetSaveFileDialog(Me), SaveFileDialog)
        'Speichern-Dialog vorbereiten
        SD1.DefaultExt = LoadResourceString(7204)
        SD1.Filter = LoadResourceString(7214)
        SD1.Title = LoadResourceString(7266)
        SD1.FileName = LoadResourceString(7310)
        ' The proposed name is the user's documents folder followed by a resource fragment; it
        ' replaces the name assigned on the line before.
        SD1.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & LoadResourceString(7322)
        ' Writing happens only if the user confirms and the chosen name is non-empty; cancelling
        ' skips the whole method body.
        If SD1.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso Len(SD1.FileName) <> 0 Then
            Dateiname = Path.GetFileNameWithoutExtension(SD1.FileName)
            Pfad = Path.GetDirectoryName(SD1.FileName)
            ' The target path is rebuilt from the chosen folder, the base name and two resource
            ' fragments, so any extension the user typed is dropped. File.CreateText overwrites an
            ' existing file, and the Using block closes the writer even if a later line throws.
            Using sw As StreamWriter = File.CreateText(Pfad & LoadResourceString(7380) & Dateiname & LoadResourceString(7386))
                Eintrag = LoadResourceString(7398)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7566)
                sw.WriteLine(Eintrag)
                'Produkte
                Eintrag = LoadResourceString(7578)
                ' Builds the product list on one line: the first label is appended bare and each
                ' later one is preceded by separator 7648. With three labels A, B, C the result is
                ' header, A, sep, B, sep, C, then the closing fragment 7656.
                For i = 1 To _productCount
                    If i > 1 Then
                        Eintrag = Eintrag & LoadResourceString(7648) & Labels(i)
                    Else
                        Eintrag = Eintrag & Labels(i)
                    End If
                Next
                Eintrag = Eintrag & LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                'Spalten
                Eintrag = LoadResourceString(7662)
                ' The column list differs from the product list: the first column gets prefix 7742
                ' and later ones prefix 7732, each followed by its number. With _columnCount = 0
                ' only the header and closing fragment 7748 are written.
                For i = 1 To _columnCount
                    If i > 1 Then
                        Eintrag = Eintrag & LoadResourceString(7732) & i.ToString
                    Else
                        Eintrag = Eintrag & LoadResourceString(7742) & i.ToString
                    End If
                Next
                Eintrag = Eintrag & LoadResourceString(7748)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7756)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7778)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                ' One line per column: prefix 7742, the column number, fragment 7834, then the
                ' formatted VectorC value. VectorC is indexed by column, unlike the
                ' product-indexed vectors that follow.
                For i = 1 To _columnCount
                    Eintrag = LoadResourceString(7742) & i.ToString & LoadResourceString(7834)
                    Inhalt = Space(12)
                    ' RSet right-aligns the formatted number in exactly 10 characters: a
                    ' 4-character result gains 6 leading spaces, and a result longer than 10
                    ' characters is cut to its leftmost 10.
                    Inhalt = RSet(Format(VectorC(i), LoadResourceString(5492)), 10)
                    ' Swaps one resource-defined substring for another inside the aligned text; if
                    ' the replacement has a different length, the 10-character width no longer
                    ' holds.
                    Inhalt = Replace(Inhalt, LoadResourceString(5734), LoadResourceString(7844))
                    Eintrag = Eintrag & Inhalt
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7850)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                ' This block and the three after it (Values, VectorB, WeightsC) share one pattern:
                ' the label, fragment 7834, and the value aligned as for the columns. Each block
                ' is framed by closing fragment 7656 and a header line.
                For i = 1 To _productCount
                    Eintrag = Labels(i).ToString & LoadResourceString(7834)
                    Inhalt = Space(12)
                    Inhalt = RSet(Format(Thresholds(i), LoadResourceString(5492)), 10)
                    Inhalt = Replace(Inhalt, LoadResourceString(5734), LoadResourceString(7844))
                    Eintrag = Eintrag & Inhalt
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7912)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                For i = 1 To _productCount
                    Eintrag = Labels(i).ToString & LoadResourceString(7834)
                    Inhalt = Space(12)
                    Inhalt = RSet(Format(Values(i), LoadResourceString(5492)), 10)
                    Inhalt = Replace(Inhalt, LoadResourceString(5734), LoadResourceString(7844))
                    Eintrag = Eintrag & Inhalt
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7978)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                For i = 1 To _productCount
                    Eintrag = Labels(i).ToString & LoadResourceString(7834)
                    Inhalt = Space(12)
                    Inhalt = RSet(Format(VectorB(i), LoadResourceString(5492)), 10)
                    Inhalt = Replace(Inhalt, LoadResourceString(5734), LoadResourceString(7844))
                    Eintrag = Eintrag & Inhalt
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8050)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                For i = 1 To _productCount
                    Eintrag = Labels(i).ToString & LoadResourceString(7834)
                    Inhalt = Space(12)
                    Inhalt = RSet(Format(WeightsC(i), LoadResourceString(5492)), 10)
                    Inhalt = Replace(Inhalt, LoadResourceString(5734), LoadResourceString(7844))
                    Eintrag = Eintrag & Inhalt
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8112)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(7656)
                sw.WriteLine(Eintrag)
                ' Each product gets one line made of its label and the fixed fragment 8186, with
                ' no numeric value; fragment 7748 then closes the section.
                For i = 1 To _productCount
                    Eintrag = Labels(i).ToString & LoadResourceString(8186)
                    sw.WriteLine(Eintrag)
                Next
                Eintrag = LoadResourceString(7748)
                sw.WriteLine(Eintrag)
                'Tabelle
                Eintrag = LoadResourceString(8198)
                sw.WriteLine(Eintrag)
                Wert = Space(8)
                ' The header row starts with 8 spaces so the column headings sit above the value
                ' columns rather than above the row labels.
                Eintrag = Space(8)
                For j = 1 To _columnCount
                    Wert = LoadResourceString(7742) & j.ToString
                    ' PadLeft never truncates, so a heading longer than 8 characters widens its
                    ' column and shifts the alignment of later columns.
                    Wert = Wert.PadLeft(8)
                    Eintrag = Eintrag & Wert
                Next
                sw.WriteLine(Eintrag)
                ' Each table row is the product label padded to 8 characters followed by one
                ' padded cell per column, in the same column order as the header row.
                For i = 1 To _productCount
                    Wert = Labels(i)
                    Wert = Wert.PadLeft(8)
                    Eintrag = Wert
                    For j = 1 To _columnCount
                        ' Cell values use plain ToString rather than Format and RSet, so their
                        ' text follows the current culture and can exceed 8 characters, unlike the
                        ' 10-character vector values above.
                        Wert = _cellValues(i, j).ToString
                        ' The same substring swap applied to the vector values is applied to each
                        ' cell before padding.
                        Wert = Replace(Wert, LoadResourceString(5734), LoadResourceString(7844))
                        Wert = Wert.PadLeft(8)
                        Eintrag = Eintrag & Wert
                    Next
                    sw.WriteLine(Eintrag)
                Next
                ' From here on the output is a fixed sequence of resource lines and empty lines
                ' that does not depend on the form's data; its order is written exactly as listed.
                Eintrag = LoadResourceString(6976)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8266)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8288)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(6976)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8356)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8396)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8460)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(6976)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8524)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8558)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(6976)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8634)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8656)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8732)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8812)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8874)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(6976)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8972)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(8992)
                sw.WriteLine(Eintrag)
                ' An empty string makes WriteLine emit only a line break, separating the constant
                ' lines into groups.
                Eintrag = ""
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9134)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9174)
                sw.WriteLine(Eintrag)
                Eintrag = ""
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9332)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9366)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9486)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9524)
                sw.WriteLine(Eintrag)
                Eintrag = ""
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9600)
                sw.WriteLine(Eintrag)
                Eintrag = ""
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9718)
                sw.WriteLine(Eintrag)
                Eintrag = ""
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9756)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9828)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9862)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9890)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9942)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(9970)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(10140)
                sw.WriteLine(Eintrag)
                Eintrag = LoadResourceString(10170)
                sw.WriteLine(Eintrag)
                ' This last resource line ends the file; the writer is flushed and closed when the
                ' Using block exits.
                Eintrag = LoadResourceString(10238)
                sw.WriteLine(Eintrag)
            End Using
        End If
    End Sub

End Class
End Namespace
