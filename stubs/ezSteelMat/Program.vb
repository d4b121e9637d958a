' ezSteelMat.exe stand-in. The maker's companion program for the detailed member design cannot
' be had, so this plain program takes its place: it is NOT that program and designs nothing.
' ezSteel starts it through runMatExe (MainModule.vb) with one quoted argument: a work file
' ezsteel.wr1 to wr6 written by TCalcMat (jobs 1 to 6), or the work folder (job 99, 印刷 from
' lnkPrintMat). It lists the records it read (name, section, ratios per case), or for a folder
' what it was asked to print, and ends when its window is closed.
Imports System.IO
Imports System.Xml

Module Program
    <STAThread>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim arg As String = If(args.Length > 0, args(0).Trim(""""c), "")
        If Not File.Exists(arg) And Not Directory.Exists(arg) Then arg = arg.Replace("\", "/")
        Dim frm As New Form With {.Text = "ezSteelMat (代替プログラム) : " & arg, .Width = 900, .Height = 500}
        Dim lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        lv.Columns.Add("名称", 300)
        lv.Columns.Add("断面", 200)
        lv.Columns.Add("検定比", 360)
        frm.Controls.Add(lv)
        If Directory.Exists(arg) Then
            lv.Items.Add(New ListViewItem({"印刷の依頼 (job 99)", arg, ""}))
            Dim files() As String = Directory.GetFiles(arg, "ezsteel.wr*")
            Array.Sort(files)
            For Each f In files
                lv.Items.Add(New ListViewItem({Path.GetFileName(f), readRecords(f, Nothing).ToString() & " 件", ""}))
            Next
        ElseIf File.Exists(arg) Then
            readRecords(arg, lv)
        Else
            lv.Items.Add(New ListViewItem({"ファイルが見つかりません", arg, ""}))
        End If
        Application.Run(frm)
    End Sub

    ' Reads the records of a work file; with a list, adds one row per record. Returns the count.
    Function readRecords(fileName As String, lv As ListView) As Integer
        Dim doc As New XmlDocument
        doc.Load(fileName)
        Dim n As Integer = 0
        For Each rec As XmlNode In doc.DocumentElement.SelectNodes("Record")
            If rec.SelectSingleNode("Name") Is Nothing Then Continue For
            n += 1
            If lv Is Nothing Then Continue For
            Dim ratios As String = ""
            For Each c As XmlNode In rec.SelectNodes("応力")
                ratios &= c.Attributes("Name").Value
                For Each r As XmlNode In c.SelectNodes("検定比")
                    ratios &= " " & r.InnerText
                Next
                ratios &= "  "
            Next
            Dim sec As XmlNode = rec.SelectSingleNode("部材")
            lv.Items.Add(New ListViewItem({rec.SelectSingleNode("Name").InnerText, If(sec Is Nothing, "", sec.InnerText), ratios}))
        Next
        Return n
    End Function
End Module
