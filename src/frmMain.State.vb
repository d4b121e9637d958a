' Declares the form's shared fields (open file path and name, coordinate arrays, zoom, view and
' selection indices, change flags, printing state) and a constructor that builds the designer
' controls.
Partial Public Class frmMain
    Private curPath As String = ""  'current path of file
    Private curName As String = ""  'current name of file
    ''' <summary>
    ''' VB array bounds are upper indices, so xPos and yPos hold 12 entries each and zPos holds 7.
    ''' </summary>
    Private xPos(11) As Integer, yPos(11) As Integer, zPos(6) As Integer
    Private zoomNum As Integer = 4
    Private stdFont = New Font("Tahoma", 8)
    Private viewContents = 0
    Private isPlanView = True
    Private curFloor = 0
    Private curFrame = 0
    Private curResult = 0
    Private curLoad1 = 0, curLoad2 = 0, curLoad3 = 0, curLoad4 = 0, curLoad5 = 0
    Private xNode = -1, yNode = -1
    Private plan(11, 11, 25) As Integer
    Private frame(11, 7, 21) As Integer
    Private calcDone = 0
    Private calcChanged = 0
    Private saveChanged = 0
    Private winStat = 0
    Private opening = 0
    Private maxMovez = 0
    Private printing = New TPrint()
    Private prnPageNum2 As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
