''' <summary>
''' Runs entirely at form load without showing a window: it probes each supported CAD release from
''' 2004 to 2014 in the registry, joins the labels of the releases found into one pipe-separated
''' string, stores it under the value name "AllACAD" through writeRegStr, and then exits.
''' sub_AskAutoCADInstalled maps a release label to a registry key, reads the current user's subkey
''' name for that release, reads the install folder from the local machine hive, and checks that the
''' executable exists there. AskAutoCADInstalled calls it once per release in a fixed ascending
''' order, so the stored list runs from oldest to newest.
''' </summary>
Public Class Form1

    '这个程序的功能就是把已安装的CAD版本都写到注册表的指定位置.
    '这个程序的窗体是看不见的. 

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is invisible, so this handler does all the work and exits before anything
        ' shows.
        ' Written even when empty, overwriting any earlier list.
        writeRegStr("AllACAD", AskAutoCADInstalled())
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Returns True only when the label matches one of the eleven listed cases and the folder named
    ''' in the registry holds the executable; any other label returns False at once, and every other
    ''' path keeps the default False.
    ''' </summary>
    Function sub_AskAutoCADInstalled(ByVal AcadStr As String) As Boolean
        Dim AutoCADPath As String, CurVer As String, strKey As String
        Err.Clear()
        ' From here on, a runtime error does not propagate; execution continues with the next
        ' statement.
        On Error Resume Next
        Select Case AcadStr
            Case "AutoCAD 2004"
                strKey = "software\AutoDesk\AutoCAD\R16.0"
            Case "AutoCAD 2005"
                strKey = "software\AutoDesk\AutoCAD\R16.1"
            Case "AutoCAD 2006"
                strKey = "software\AutoDesk\AutoCAD\R16.2"
            Case "AutoCAD 2007"
                strKey = "software\AutoDesk\AutoCAD\R17.0"
            Case "AutoCAD 2008"
                strKey = "software\AutoDesk\AutoCAD\R17.1"
            Case "AutoCAD 2009"
                strKey = "software\AutoDesk\AutoCAD\R17.2"
            Case "AutoCAD 2010"
                strKey = "software\AutoDesk\AutoCAD\R18.0"
            Case "AutoCAD 2011"
                strKey = "software\AutoDesk\AutoCAD\R18.1"
            Case "AutoCAD 2012"
                strKey = "software\AutoDesk\AutoCAD\R18.2"
            Case "AutoCAD 2013"
                strKey = "software\AutoDesk\AutoCAD\R19.0"
            Case "AutoCAD 2014"
                strKey = "software\AutoDesk\AutoCAD\R19.1"
            Case Else
                sub_AskAutoCADInstalled = False
                Exit Function
        End Select
        ' CurVer names a subkey under the release key and is read from the current user hive,
        ' while the install folder comes from the local machine hive at the same relative path
        ' plus that subkey, e.g. strKey "…\R17.0" with CurVer "X" reads AcadLocation from
        ' "…\R17.0\X".
        CurVer = Trim(readRegStrFromCurrentUser(strKey, "CurVer").ToUpper)
        AutoCADPath = Trim(readRegStrFromLocalMachine(strKey & "\" & CurVer, "AcadLocation"))
        ' A blank or wrong folder makes this existence check fail, so the function returns False.
        If My.Computer.FileSystem.FileExists(AutoCADPath & "\ACAD.EXE") Then
            sub_AskAutoCADInstalled = True
        End If
    End Function
    ''' <summary>
    ''' Builds the list by probing releases in order and inserting "|" only between found labels, so
    ''' finding 2007 and 2010 gives "AutoCAD 2007|AutoCAD 2010" with no leading or trailing
    ''' separator, and finding none gives "".
    ''' </summary>
    Function AskAutoCADInstalled() As String
        Dim stra As String
        Err.Clear()
        On Error Resume Next
        stra = ""
        ' The first probe needs no separator check because stra is still empty here.
        If sub_AskAutoCADInstalled("AutoCAD 2004") Then stra = "AutoCAD 2004"
        If sub_AskAutoCADInstalled("AutoCAD 2005") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2005"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2006") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2006"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2007") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2007"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2008") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2008"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2009") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2009"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2010") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2010"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2011") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2011"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2012") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2012"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2013") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2013"
        End If

        If sub_AskAutoCADInstalled("AutoCAD 2014") Then
            If stra <> "" Then stra &= "|"
            stra &= "AutoCAD 2014"
        End If
        ' The message appears only when nothing was found, and the empty string is still returned
        ' and written by the load handler.
        If stra = "" Then MsgBox("本机未安装AutoCAD2004-2014")
        AskAutoCADInstalled = stra
    End Function

 
End Class
