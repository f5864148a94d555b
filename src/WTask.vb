' Manages Windows Task Scheduler tasks through the Schedule.Service COM object. It deletes,
' enables, exports and re-registers tasks by XML, creates the application's own scheduled run, and
' scans folders to fill a startup list on Form1. The scan starts at GetTaskJ, which reads a
' folder's tasks and sends each one to AddItemSU on the UI thread through sc, then recurses into
' subfolders. On reaching \Microsoft\Windows it collects the subfolder paths and passes them to
' GetTaskT, which splits that array into up to eight index ranges and waits while background
' threads scan them. Results build up in shared module state: TempArrJ, IccvJ, Allct and the
' folder counter TFcount2.
Imports Microsoft.Win32
Imports System.Threading

Module WTask
    ''' <summary>
    ''' Counts items added by AddItemSU; once it passes 50 the message loop is pumped and the count
    ''' restarts, so long scans keep the window responsive.
    ''' </summary>
    Private adj As Integer

#Region "Переменные задач"
    ''' <summary>
    ''' Holds the item AddItemSU is building; it is only used inside that method on the UI thread,
    ''' so one shared field is enough.
    ''' </summary>
    Private TempNodeJ As ListViewItem
    ''' <summary>
    ''' Collected list items, grown by ReDim Preserve on each add, so there is always one unused
    ''' slot after the last filled index, IccvJ-1.
    ''' </summary>
    Public TempArrJ() As ListViewItem
    ''' <summary>
    ''' Number of items stored in TempArrJ, also used as the upper bound when that array grows.
    ''' </summary>
    Public IccvJ As Integer                          'Для определения задачи IccvJ
    ''' <summary>
    ''' Running total of items shown, written to ToolStripLabel5 after every add.
    ''' </summary>
    Public Allct As Integer
    ''' <summary>
    ''' Folder counter for GetTaskFcount; reset to zero there and raised once for each folder
    ''' GetTaskFcountJ visits.
    ''' </summary>
    Private TFcount As Integer
    ''' <summary>
    ''' Folders scanned so far by GetTaskJ, raised with Interlocked because worker threads run that
    ''' method at the same time; its value drives ProgressBar8.
    ''' </summary>
    Public TFcount2 As Integer
#End Region

#Region "Переменные, используемые во множественных потоках"

    ' Индексы диапазонов поиска.
    Private StartPosT1 As Long, EndPosT1 As Long
    ''' <summary>
    ''' Each StartPosTn/EndPosTn pair is an inclusive index range into the array given to GetTaskT;
    ''' GetTaskT sets every pair before starting a worker, and worker n reads only its own pair.
    ''' </summary>
    Private StartPosT2 As Long, EndPosT2 As Long
    Private StartPosT3 As Long, EndPosT3 As Long
    Private StartPosT4 As Long, EndPosT4 As Long
    Private StartPosT5 As Long, EndPosT5 As Long
    Private StartPosT6 As Long, EndPosT6 As Long
    Private StartPosT7 As Long, EndPosT7 As Long
    Private StartPosT8 As Long, EndPosT8 As Long
    ''' <summary>
    ''' Captured when the module is first used, so that first use has to happen on the UI thread for
    ''' Send in GetTaskJ to run AddItemSU and AddPb there.
    ''' </summary>
    Private sc As SynchronizationContext = SynchronizationContext.Current
    ' Поток, реализующий однопоточные действия.
    Private T0 As Thread = Nothing

    ' Поток, реализующий 1-й диапазон поиска.
    Private T As Thread = Nothing

    ' Поток, реализующий 2-й диапазон поиска.
    Private T1 As Thread = Nothing

    ' Поток, реализующий 3-й диапазон поиска.
    Private T2 As Thread = Nothing

    ' Поток, реализующий 4-й диапазон поиска.
    Private T3 As Thread = Nothing

    ' Поток, реализующий 5-й диапазон поиска.
    Private T4 As Thread = Nothing

    ' Поток, реализующий 6-й диапазон поиска.
    Private T5 As Thread = Nothing

    ' Поток, реализующий 7-й диапазон поиска.
    Private T6 As Thread = Nothing

    ' Поток, реализующий 8-й диапазон поиска.
    Private T7 As Thread = Nothing

    ' Количество потоков поиска задач планировщика.
    Private mvarSearchThreadCount As Integer = 4


#End Region

#Region "ПЛАНИРОВЩИК ЗАДАЧ"
    ''' <summary>
    ''' Trigger type codes of the Task Scheduler API; GetTaskJ compares against the boot and logon
    ''' codes to find start-up delays.
    ''' </summary>
    Private Const TriggerTypeTime As Integer = 1
    Private Const TriggerTypeDaily As Integer = 2
    Private Const TriggerTypeWeekly As Integer = 3
    Private Const TriggerTypeMonthly As Integer = 4
    Private Const TriggerTypeLogon As Integer = 9
    Private Const TriggerTypeBoot As Integer = 8

    ''' <summary>
    ''' Deletes a task from the root scheduler folder, then, for names longer than one character,
    ''' also removes its key under the TaskCache Tree registry branch. Doubled backslashes are
    ''' collapsed first so the scheduler name and the registry path are both well formed. On Error
    ''' Resume Next skips any failing step.
    ''' </summary>
    Public Function DelTask(ByVal TaskN As String) As Boolean
        On Error Resume Next
        TaskN = TaskN.Replace("\\", "\")
        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing)
        Dim Folder = Scheduler.GetFolder("\")
        Folder.DeleteTask(TaskN, 0)
        Scheduler = Nothing

        If TaskN.Trim.Length > 1 Then
            ' A name in which "icrosoft" is found at index 2 or later, such as "\Microsoft\X"
            ' (index 2), leaves here before the registry branch, so its registry entry is not
            ' touched.
            If TaskN.ToLower.IndexOf("icrosoft") > 1 Then
                Return Nothing
            End If
            ' The key's existence is checked first; DelRegKeys then gets the full hive-prefixed
            ' path with doubled backslashes collapsed.
            If InitKey(ERegistryPossibleRoots.HKEY_LOCALE_MACHINE, "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Schedule\TaskCache\Tree\" & TaskN) Then
                DelRegKeys(("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Schedule\TaskCache\Tree\" & TaskN).Replace("\\", "\"), True)
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads the task from the given folder and sets its Enabled flag to state on the registered
    ''' task object. A missing folder or task is skipped by On Error Resume Next.
    ''' </summary>
    Public Function EnableTask(ByVal TaskN As String, ByVal state As Boolean, Optional ByVal path As String = "\") As Boolean
        On Error Resume Next
        TaskN = TaskN.Replace("\\", "\")
        path = path.Replace("\\", "\")

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing)
        Dim Folder = Scheduler.GetFolder(path)
        Dim oTask = Folder.GetTask(TaskN)
        If state Then
            oTask.Enabled = True
        Else
            oTask.Enabled = False
        End If
        Scheduler = Nothing

    End Function


    ''' <summary>
    ''' Returns the task's XML definition from the root folder; since errors are skipped, a missing
    ''' task leaves the function's default value as the result.
    ''' </summary>
    Public Function TaskXML(ByVal TaskN As String) As String
        On Error Resume Next
        TaskN = Replace(TaskN, "\\", "\")

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing)
        Dim oFolder = Scheduler.GetFolder("\")
        Dim oTask = oFolder.GetTask(TaskN)
        TaskXML = oTask.xml
        Scheduler = Nothing

    End Function


    ''' <summary>
    ''' Registers a task from XML text in Path, creating the folder when Path is not the root. With
    ''' CheckXMLOnly the folder is forced to the root and flag 1 asks the scheduler only to validate
    ''' the definition; the result tells whether the XML was accepted. Otherwise flag 6 creates or
    ''' updates the task, and any exception returns False.
    ''' </summary>
    Public Function RestoreTask(ByVal Path As String, ByVal TaskN As String, ByVal textxml As String, Optional ByVal CheckXMLOnly As Boolean = False) As Boolean
        Dim Folder As Object 'schtasks
        Path = Replace(Path, "\\", "\")
        Try
            Dim Scheduler = CreateObject("Schedule.Service")
            Scheduler.Connect(Nothing, Nothing, Nothing, Nothing) 'empty pars enouht

            If CheckXMLOnly Then
                Path = "\"
            End If
            If Path = "\" Then
                Folder = Scheduler.GetFolder(Path)
            Else
                Try
                    ' CreateFolder throws when the folder already exists; the empty Catch leaves
                    ' Folder as Nothing so the existing folder is fetched just below.
                    Folder = Scheduler.GetFolder("\").CreateFolder(Path)
                Catch ex As Exception
                End Try
                If Folder Is Nothing Then
                    Folder = Scheduler.GetFolder(Path)
                End If
            End If
            If CheckXMLOnly Then
                Try
                    Folder.RegisterTask(TaskN, textxml, 1, Nothing, Nothing, Nothing, Nothing)
                    Scheduler = Nothing
                    Return True
                Catch ex As Exception
                    Scheduler = Nothing
                    Return False
                End Try
            Else
                Folder.RegisterTask(TaskN, textxml, 6, Nothing, Nothing, Nothing, Nothing)
            End If
            Scheduler = Nothing
            Return True
        Catch ex As Exception
            ' Add a Return False as this is returned when an error is encountered.   
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates or updates the scheduled task that runs this executable with -schedule. freq picks
    ''' the trigger: 0 daily, 1 weekly on weekday DName, 2 monthly on day DM; any other value gets
    ''' no trigger. The day number n becomes bit n-1 of a mask, the form the weekly and monthly
    ''' triggers take.
    ''' </summary>
    Public Function AddTask(ByVal freq As Integer, ByVal Times As String, Optional ByVal DName As Integer = 1, Optional ByVal DM As Integer = 1) As Boolean
        On Error Resume Next
        ' StartBoundary is today's date joined to Times. Month and day have two digits, and
        ' Times must hold the time part after T, such as 10:00:00.
        Dim freqs As String = Now.Year.ToString & "-" & Now.Month.ToString("00") & "-" & Now.Day.ToString("00") & "T" & Times
        ' Only weekly and monthly need a day number; for daily it stays 0, giving a mask of 1 that
        ' no trigger reads.
        Dim tempfreq3 As Integer
        Select Case freq
            Case 1
                tempfreq3 = DName
            Case 2
                tempfreq3 = DM
        End Select
        Dim i As Integer
        Dim freq3 As Long = 1
        ' Doubling n-1 times gives 2^(n-1): DName=3 gives 4, DM=5 gives 16, DM=31 gives
        ' 1073741824. Values of 1 or below map to 1.
        If tempfreq3 <= 1 Then
            freq3 = 1
        Else
            For i = 1 To tempfreq3 - 1
                freq3 = freq3 * 2
            Next
        End If

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing)
        Dim Task = Scheduler.NewTask(0)
        Dim Trigs, Trig1, actio
        With Task
            .RegistrationInfo.Author = "ALNOTOR"
            .RegistrationInfo.Description = "Scheduled work of JСleaner app."
            .Settings.DisallowStartIfOnBatteries = False
            .Settings.StopIfGoingOnBatteries = False
            .Settings.Compatibility = 4
            ' Run level 1 asks for the highest privileges on the scheduled run.
            .Principal.RunLevel = 1
            Trigs = .triggers
            Select Case freq
                Case 0
                    'DAILY
                    Trig1 = Trigs.Create(2)
                    Trig1.Id = "DailyTriggerId"
                    Trig1.StartBoundary = freqs
                    Trig1.DaysInterval = 1
                    Trig1.Enabled = True
                Case 1
                    'WEEKLY
                    Trig1 = Trigs.Create(3)
                    Trig1.Id = "WeekTriggerId"
                    Trig1.StartBoundary = freqs
                    Trig1.WeeksInterval = 1
                    Trig1.DaysOfWeek = freq3
                    Trig1.Enabled = True
                Case 2
                    'MONTHLY
                    Trig1 = Trigs.Create(4)
                    Trig1.Id = "MonthlyTriggerId"
                    Trig1.StartBoundary = freqs
                    ' A day number of 32 or more selects the last day of the month instead of
                    ' setting a mask bit.
                    If DM >= 32 Then
                        Trig1.RunOnLastDayOfMonth = True
                    Else
                        Trig1.DaysOfMonth = freq3
                    End If
                    Trig1.Enabled = True
            End Select

            ' Action type 0 launches an executable; the working directory is the application's
            ' startup folder.
            actio = .Actions.Create(0)
            actio.Id = "Work schedule"
            actio.Path = Application.ExecutablePath
            actio.Arguments = "-schedule"
            actio.WorkingDirectory = Application.StartupPath
        End With
        Dim oFolder = Scheduler.GetFolder("\")
        ' Because the task name is fixed, repeated calls replace the one existing task instead of
        ' adding new ones.
        Dim RegTask = oFolder.RegisterTaskDefinition("JCleaner_schedule", Task, 6, Nothing, Nothing, 3, "") '6 = create or update, 3 = LogonType InteractiveToken
        RegTask = Nothing
        oFolder = Nothing
        actio = Nothing
        Trig1 = Nothing
        Trigs = Nothing
        Task = Nothing
        Scheduler = Nothing

    End Function

#End Region

#Region "СКРИПТ Восстановления задач"
    ''' <summary>
    ''' Reports whether the named task is in a state other than Disabled. Unknown, Queued, Ready and
    ''' Running give True; Disabled (1) and any state not listed give False.
    ''' </summary>
    Public Function InitTask(ByVal taskN As String, Optional ByVal Path As String = "\") As Boolean
        On Error Resume Next
        taskN = taskN.Replace("\\", "\")
        Path = Path.Replace("\\", "\")

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing)
        Dim Folder = Scheduler.GetFolder(Path)
        Dim oTask = Folder.GetTask(taskN)

        Dim State As String = ""
        ' Вернем состояние задачи
        Select Case oTask.State
            Case "0"
                State = "Unknown"
                Return True
            Case "1"
                State = "Disabled"
                Return False
            Case "2"
                State = "Queued" 'is enabled but cannot run because conditions to run are not met.
                Return True
            Case "3"
                State = "Ready" 'is enabled and ready to run at its next scheduled time.
                Return True
            Case "4"
                State = "Running"
                Return True
        End Select
        Return False

    End Function

#End Region

#Region "СКРИПТ для скрытого запуска"
    ''' <summary>
    ''' Writes a short VBScript into the Data folder that starts this executable through
    ''' WScript.Shell with ArgStr after it. Any earlier script is deleted first, and the folder is
    ''' created when missing.
    ''' </summary>
    Public Function CreateSCVB(ByVal ArgStr As String) As Boolean
        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(AppPath(False) & "Data\JCleaner.vbs")

        ' Inside the script, doubled quotes wrap the executable path and ArgStr follows right
        ' after the closing quote. ArgStr therefore needs its own leading space: " -schedule"
        ' gives the command "C:\app.exe" -schedule.
        Dim textCrVBS As String = "On Error Resume Next" & _
            vbCrLf & "Dim objShell" & _
            vbCrLf & "Set objShell = WScript.CreateObject(""WScript.Shell"")" & _
            vbCrLf & "objShell.Run(""" & Chr(34) & Chr(34) & Application.ExecutablePath & Chr(34) & Chr(34) & ArgStr & """)" & _
            vbCrLf & "Set objShell = Nothing"
        If Not InitFileEX(AppPath(False) & "Data") Then
            My.Computer.FileSystem.CreateDirectory(AppPath(False) & "Data")
        End If
        SaveTextToFile(textCrVBS, AppPath(False) & "Data\JCleaner.vbs", True)
    End Function
#End Region



#Region "ВЫВОД ЗАДАЧ"
    ''' <summary>
    ''' Reads a task's author and description and lists the type codes of its actions and triggers.
    ''' The ByRef strings are appended to, not reset, and each code is preceded by ", ", so a single
    ''' exec action on empty input gives ", 0".
    ''' </summary>
    Public Function GetTaskInf(ByVal sName As String, _
                             Optional ByVal path As String = "\", _
                             Optional ByRef sAutor As String = "", _
                             Optional ByRef sDesc As String = "", _
                             Optional ByRef sTr As String = "", _
                             Optional ByRef sAct As String = "") As Boolean
        On Error Resume Next
        path = Replace(path, "\\", "\")

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing) 'empty pars enouht

        Dim Folder = Scheduler.GetFolder(path)
        Dim Task = Folder.GetTask(sName)

        sAutor = Task.Definition.RegistrationInfo.Author
        sDesc = Task.Definition.RegistrationInfo.Description

        'Actions
        Application.DoEvents()
        For Each objTrigger In Task.Definition.Actions
            sAct = sAct & ", " & objTrigger.Type
        Next
        'Triggers
        For Each objTrigger In Task.Definition.Triggers
            sTr = sTr & ", " & objTrigger.Type
        Next
        Scheduler = Nothing
    End Function
#End Region

#Region "ПОТОКОВЫЙ ПОИСК задач планировщика"

    ''' <summary>
    ''' Counts the scheduler folders a scan from path will visit: TFcount is reset and
    ''' GetTaskFcountJ adds one per folder.
    ''' </summary>
    Public Function GetTaskFcount(Optional ByVal path As String = "\", _
                                Optional ByVal Recursive As Boolean = False, _
                                Optional ByVal ShowMS As Boolean = False) As Integer

        TFcount = 0
        GetTaskFcountJ(path, Recursive, ShowMS)
        Return TFcount

    End Function

    ''' <summary>
    ''' Adds one to TFcount for this folder and, when Recursive, for every subfolder in turn. Unless
    ''' ShowMS is set, \Microsoft and everything below it is skipped.
    ''' </summary>
    Private Function GetTaskFcountJ(Optional ByVal path As String = "\", _
                                Optional ByVal Recursive As Boolean = False, _
                                Optional ByVal ShowMS As Boolean = False) As Boolean
        On Error Resume Next
        path = Replace(path, "\\", "\")
        If Not ShowMS Then
            If path.ToLower = "\microsoft" Then
                Return Nothing
            End If
        End If
        TFcount = TFcount + 1

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing) 'empty pars enouht

        Dim Folder = Scheduler.GetFolder(path)

        If Recursive = True Then
            For Each SubFld In Folder.GetFolders(0)
                ' From the root this builds "\\Name", which the Replace at the start of the next
                ' call turns into "\Name", so "\\Microsoft" still meets the skip check.
                GetTaskFcountJ(path & "\" & SubFld.name.ToString, Recursive, ShowMS)
            Next
        End If
        Scheduler = Nothing
    End Function
    ''' <summary>
    ''' ФУНКЦИЯ. Используется для обновления индикатора выполнения
    ''' </summary>
    ''' <param name="ParamPB"></param>
    ''' <remarks></remarks>
    Private Sub AddPb(ByVal ParamPB As Object)
        ' Runs on the UI thread through sc.Send; a value above the bar's Maximum is ignored
        ' instead of being assigned.
        Dim Pb As Integer
        Pb = ParamPB
        If Pb <= Form1.ProgressBar8.Maximum Then Form1.ProgressBar8.Value = Pb
    End Sub

    ''' <summary>
    ''' Scans one scheduler folder. Each task, hidden ones included through flag 1, is packed into
    ''' an array and sent synchronously to AddItemSU, and the progress bar then gets the new folder
    ''' count. Subfolders are scanned by recursion, except the children of \Microsoft\Windows, which
    ''' go to GetTaskT in one batch for parallel scanning.
    ''' </summary>
    Public Function GetTaskJ(Optional ByVal path As String = "\", _
                                Optional ByVal Recursive As Boolean = False, _
                                Optional ByVal ShowMS As Boolean = False) As Boolean
        On Error Resume Next
        Dim Pastname As String = ""
        path = Replace(path, "\\", "\")
        If Not ShowMS Then
            If path.ToLower = "\microsoft" Then
                Return Nothing
            End If
        End If
        ' Worker threads from GetTaskT enter here at the same time, so the increment has to be
        ' atomic.
        Interlocked.Increment(TFcount2)
        Dim HasDelay As Boolean
        Dim Delay_X As String
        Dim DateGt As Boolean

        Dim Scheduler = CreateObject("Schedule.Service")
        Scheduler.Connect(Nothing, Nothing, Nothing, Nothing) 'empty pars enouht

        Dim Folder = Scheduler.GetFolder(path)
        Dim TasksG = Folder.GetTasks(1)

        Dim Count As Object = TasksG.Count
        If Count > 0 Then
            For Each oTask In TasksG
                HasDelay = False
                Dim Arguments As String = ""
                Application.DoEvents()
                'Actions
                For Each objTrigger In oTask.Definition.Actions
                    If objTrigger.Type = 0 Then
                        Arguments = objTrigger.path & " " & objTrigger.Arguments
                        Pastname = CorectStr(objTrigger.path)
                        DateGt = True
                        Exit For
                    End If

                    DateGt = True
                Next
                'Triggers
                For Each objTrigger In oTask.Definition.Triggers
                    ' The first boot or logon trigger supplies the start delay, an XML duration
                    ' string, or "" when none is set.
                    If objTrigger.Type = TriggerTypeBoot Or objTrigger.Type = TriggerTypeLogon Then
                        HasDelay = True
                        Delay_X = objTrigger.Delay
                        If Delay_X = Nothing Then Delay_X = ""
                        Exit For
                    End If
                Next

                ' The order has to match the unpacking in AddItemSU: name, folder, command line,
                ' executable path, state, action flag, delay flag, delay.
                Dim TaskParams As Object() = New Object() {oTask.Name, path, Arguments, Pastname, oTask.State, DateGt, HasDelay, Delay_X}

                ' Send waits until the UI thread has run AddItemSU, so each thread's items are
                ' added in scan order.
                sc.Send(New SendOrPostCallback(AddressOf AddItemSU), TaskParams)
            Next
        End If

        sc.Send(New SendOrPostCallback(AddressOf AddPb), TFcount2)

        If Recursive Then
            Dim TabLow(0) As String
            Dim itc As Boolean = False
            ' Batch mode is switched on only for the exact path \microsoft\windows, compared in
            ' lower case.
            If path.ToLower = "\microsoft\windows" Then itc = True
            For Each SubFld In Folder.GetFolders(0)
                If itc Then
                    ' TabLow keeps one empty slot at its end: each name fills the last slot and
                    ' the array then grows by one, so three subfolders leave it at length 4.
                    TabLow(TabLow.Length - 1) = path & "\" & SubFld.name.ToString
                    ReDim Preserve TabLow(TabLow.Length)
                Else
                    GetTaskJ(path & "\" & SubFld.name.ToString, Recursive, ShowMS)
                End If

            Next
            If itc = True Then
                ' Taking two off the length trims that empty slot: in the example, length 4
                ' becomes upper bound 2, which holds three names. With no subfolders the array
                ' ends up empty.
                ReDim Preserve TabLow(TabLow.Length - 2)
                GetTaskT(TabLow, Recursive, ShowMS)
            End If
        End If
        Scheduler = Nothing

    End Function
    ''' <summary>
    ''' ФУНКЦИЯ.Используется для работы с компонентами интерфейса из другого потока.
    ''' </summary>
    ''' <param name="parameters">Array (parameters = 'value')</param>
    ''' <remarks></remarks>
    Public Sub AddItemSU(ByVal parameters As Object())
        'PARAM THREAD : TaskJ, path, Arguments, Pastname, oTask.State, DateGt, HasDelay, Delay_X

        Dim TaskJ As String = parameters(0)
        ' Runs on the UI thread for one task sent by GetTaskJ. It resolves an icon for the task's
        ' executable and builds a ListViewItem showing state, delay, command line and folder, then
        ' appends it to TempArrJ. parameters(4) carries the task state. Any exception drops the
        ' item with no message.
        Dim path As String = parameters(1)
        Dim Arguments As String = parameters(2)
        Dim Pastname As String = parameters(3)
        Dim lImageIndex As Integer = parameters(4)
        Dim DateGt As Boolean = parameters(5)
        Dim HasDelay As Boolean = parameters(6)
        Dim Delay_X As String = parameters(7)

        Dim At As String
        ' At keeps the original duration string, because Delay_X is overwritten with a number
        ' below.
        At = Delay_X
        Try
            adj = adj + 1
            If adj > 50 Then
                Application.DoEvents()
                adj = 0
            End If
            Dim oIcon As Icon = Nothing
            Dim iErr As Integer = 0
            ' Each branch below calls AddStartUpItem once, with an icon or with Nothing, so the
            ' image added last belongs to this task.
            If Arguments.Trim = "" Or Not DateGt = True Then
                Form1.AddStartUpItem(Nothing, Nothing)
                Pastname = ""
            Else
                ' Environment variables in the path are expanded before the file check, and the
                ' expanded path is kept in Pastname.
                If InitFileEX(DecodeEnvironmentPath(Pastname)) Then
                    oIcon = Icon.ExtractAssociatedIcon(DecodeEnvironmentPath(Pastname))
                    Form1.AddStartUpItem(oIcon.ToBitmap, oIcon.ToBitmap)
                    oIcon.Dispose()
                    Pastname = DecodeEnvironmentPath(Pastname)
                Else
                    ' An absolute path (drive letter, then ":\") whose file does not exist gets no
                    ' icon. A bare name is looked up under App Paths, whose default value holds
                    ' the full executable path.
                    If Mid(Pastname, 2, 2) = ":\" Then
                        Form1.AddStartUpItem(Nothing, Nothing)
                    Else
                        Pastname = GetRegValue(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & Pastname, "", iErr)
                        If Trim(Pastname) = "" Then
                            Form1.AddStartUpItem(Nothing, Nothing)
                        Else
                            If InitFileEX(CorectStr(Pastname)) Then
                                oIcon = Icon.ExtractAssociatedIcon(CorectStr(Pastname))
                                Form1.AddStartUpItem(oIcon.ToBitmap, oIcon.ToBitmap)
                                oIcon.Dispose()
                            Else
                                Form1.AddStartUpItem(Nothing, Nothing)
                            End If
                        End If
                    End If
                End If
            End If
            If Not DateGt Then
                path = "\"
                Arguments = ""
            End If
            ' The image index is the last entry of ImageList5ForSrartUp, which depends on the
            ' single AddStartUpItem call made above.
            TempNodeJ = New ListViewItem(TaskJ, Form1.ImageList5ForSrartUp.Images.Count - 1)
            ' State 1 is Disabled: it is shown grey with Tag "0", and any other state gets Tag
            ' "1".
            If lImageIndex = 1 Then
                ' The number passed to Add becomes the subitem's first text and is replaced at
                ' once through .Text.
                TempNodeJ.SubItems.Add(1).Text = LanguageBD(236)
                TempNodeJ.SubItems(1).Tag = "0"
                TempNodeJ.ForeColor = Color.DimGray
            Else
                TempNodeJ.SubItems.Add(1).Text = LanguageBD(235)
                TempNodeJ.SubItems(1).Tag = "1"
            End If

            If HasDelay Then
                If Delay_X.Length > 1 Then
                    ' Delays under a minute are shown in seconds, others in minutes: "PT30S" shows
                    ' 30 with the seconds word, "PT2M" shows 2 with the minutes word.
                    If System.Xml.XmlConvert.ToTimeSpan(Delay_X).TotalMinutes < 1 Then
                        Delay_X = System.Xml.XmlConvert.ToTimeSpan(Delay_X).TotalSeconds
                        TempNodeJ.SubItems.Add(2).Text = LanguageBD(151) & ", " & LanguageBD(226) & " " & Delay_X & " " & LanguageBD(166)
                    Else
                        Delay_X = System.Xml.XmlConvert.ToTimeSpan(Delay_X).TotalMinutes
                        TempNodeJ.SubItems.Add(2).Text = LanguageBD(151) & ", " & LanguageBD(226) & " " & Delay_X & " " & LanguageBD(167)
                    End If
                    ' The tag holds total seconds parsed from the unchanged string, e.g. 120 for
                    ' "PT2M".
                    TempNodeJ.SubItems(2).Tag = System.Xml.XmlConvert.ToTimeSpan(At).TotalSeconds
                Else
                    ' A boot or logon trigger with no delay string is tagged "0.1".
                    TempNodeJ.SubItems.Add(2).Text = LanguageBD(151)
                    TempNodeJ.SubItems(2).Tag = "0.1"
                End If

            Else
                ' Tasks with no boot or logon trigger are tagged "folder".
                TempNodeJ.SubItems.Add(2).Text = LanguageBD(152)
                TempNodeJ.SubItems(2).Tag = "folder"
            End If

            TempNodeJ.SubItems.Add(3).Text = Arguments
            ' Root tasks show the plain label; tasks in a folder get it appended, e.g. "Task
            ' Scheduler\Foo".
            If path = "\" Then
                TempNodeJ.SubItems.Add(4).Text = "Task Scheduler"
            Else
                TempNodeJ.SubItems.Add(4).Text = "Task Scheduler" & path
            End If
            TempNodeJ.SubItems(4).Tag = Pastname
            TempNodeJ.Tag = "9"
            TempNodeJ.IndentCount = 1
            Allct = Allct + 1
            IccvJ = IccvJ + 1
            ' The array's upper bound becomes IccvJ, so after the first item it has two slots and
            ' the item sits at index 0.
            ReDim Preserve TempArrJ(IccvJ)
            TempArrJ(IccvJ - 1) = TempNodeJ
            Form1.ToolStripLabel5.Text = LanguageBD(164) & " " & Allct
        Catch ex As Exception

        End Try


    End Sub


#Region "ПОТОКИ."
    ''' <summary>
    ''' Scans the given folder paths with GetTaskJ on 1 to 8 background threads and returns only
    ''' after each started thread has finished, pumping messages while it waits. Outside an auto
    ''' scan the thread count is SettingAPP(21). During one it is the amount by which that setting
    ''' exceeds CountCore, and 0 when it does not.
    ''' </summary>
    Public Sub GetTaskT(ByVal path() As String, _
                             ByVal Recursive As Boolean, _
                             ByVal ShowMS As Boolean)
        Dim TmpT As Integer
        On Error Resume Next
        If GlobalVar.NowAutoScanRun Then
            If Val(GlobalVar.SettingAPP(21)) > CountCore Then
                TmpT = CInt(Val(GlobalVar.SettingAPP(21)) - CountCore)
                If TmpT = 1 Then TmpT = 1
            End If
        Else
            TmpT = CInt(Val(GlobalVar.SettingAPP(21)))
        End If
        ' The count is clamped to 1..8, so 0, a non-numeric setting or an auto scan with no spare
        ' amount all end up as one thread.
        If TmpT > 8 Then TmpT = 8
        If TmpT <= 0 Then TmpT = 1
        mvarSearchThreadCount = TmpT
        ' Однопоточная реализация.
        Select Case mvarSearchThreadCount

            Case 1

                EndPosT1 = path.Length
                ' One thread, T0, walks the whole array; the loop below ends only when vThreads0
                ' sets T0 back to Nothing.
                If IsNothing(T0) Then
                    T0 = New Thread(AddressOf vThreads0)
                    T0.IsBackground = True
                    T0.Start(New Object() {path, Recursive, ShowMS})
                End If
                ' Подождем, пока закончится первый поток.
                While (Not IsNothing(T0))
                    Application.DoEvents()
                End While
                Return
            Case 2 To 8 : GoTo Marker


            Case Else

                Return
        End Select
Marker:
        ' Определим, сколько строк придется на каждый поток.
        Dim last As Long = path.Length
        Dim NumProcs As Integer
        ' With fewer paths than threads each range holds one path: 3 paths on 4 threads give
        ' ranges 0, 1 and 2, and the fourth thread is not started.
        If last < mvarSearchThreadCount Then
            NumProcs = last
            If NumProcs <= 0 Then NumProcs = 1
        Else
            NumProcs = mvarSearchThreadCount
        End If

        StartPosT1 = 0
        EndPosT1 = (last \ NumProcs) - 1

        ' Определим диапазоны под T2...T8.
        StartPosT2 = EndPosT1 + 1
        ' Range n ends at n*chunk-1, unless n equals the thread count, in which case it ends at
        ' last-1.
        If mvarSearchThreadCount = 2 Then
            EndPosT2 = last - 1
        Else
            EndPosT2 = ((EndPosT1 + 1) * 2) - 1
        End If

        StartPosT3 = EndPosT2 + 1
        If mvarSearchThreadCount = 3 Then
            EndPosT3 = last - 1
        Else
            EndPosT3 = ((EndPosT1 + 1) * 3) - 1
        End If

        StartPosT4 = EndPosT3 + 1
        If mvarSearchThreadCount = 4 Then
            EndPosT4 = last - 1
        Else
            EndPosT4 = ((EndPosT1 + 1) * 4) - 1
        End If

        StartPosT5 = EndPosT4 + 1
        If mvarSearchThreadCount = 5 Then
            EndPosT5 = last - 1
        Else
            EndPosT5 = ((EndPosT1 + 1) * 5) - 1
        End If

        StartPosT6 = EndPosT5 + 1
        If mvarSearchThreadCount = 6 Then
            EndPosT6 = last - 1
        Else
            EndPosT6 = ((EndPosT1 + 1) * 6) - 1
        End If

        StartPosT7 = EndPosT6 + 1
        If mvarSearchThreadCount = 7 Then
            EndPosT7 = last - 1
        Else
            EndPosT7 = ((EndPosT1 + 1) * 7) - 1
        End If

        ' Range 8 always ends at last-1; it only runs when eight threads are configured.
        StartPosT8 = EndPosT7 + 1
        EndPosT8 = last - 1

        ' Запустим поток 1 и передадим на исполнение.
        If mvarSearchThreadCount >= 1 Then
            If IsNothing(T) Then
                T = New Thread(AddressOf vThreads1)
                T.IsBackground = True
                T.Start(New Object() {path, Recursive, ShowMS})
            End If

        End If

        If mvarSearchThreadCount >= 2 Then
            If last <> 1 Then
                If IsNothing(T1) Then
                    T1 = New Thread(AddressOf vThreads2)
                    T1.IsBackground = True
                    T1.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 3 Then
            If last > 2 Then
                If IsNothing(T2) Then
                    T2 = New Thread(AddressOf vThreads3)
                    T2.IsBackground = True
                    T2.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 4 Then
            If last > 3 Then
                If IsNothing(T3) Then
                    T3 = New Thread(AddressOf vThreads4)
                    T3.IsBackground = True
                    T3.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 5 Then
            If last > 4 Then
                If IsNothing(T4) Then
                    T4 = New Thread(AddressOf vThreads5)
                    T4.IsBackground = True
                    T4.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 6 Then
            If last > 5 Then
                If IsNothing(T5) Then
                    T5 = New Thread(AddressOf vThreads6)
                    T5.IsBackground = True
                    T5.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 7 Then
            If last > 6 Then
                If IsNothing(T6) Then
                    T6 = New Thread(AddressOf vThreads7)
                    T6.IsBackground = True
                    T6.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        If mvarSearchThreadCount >= 8 Then
            If last > 7 Then
                If IsNothing(T7) Then
                    T7 = New Thread(AddressOf vThreads8)
                    T7.IsBackground = True
                    T7.Start(New Object() {path, Recursive, ShowMS})
                End If
            End If
        End If

        ' Подождем, пока закончится первый поток.
        While (Not IsNothing(T))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится второй поток.
        While (Not IsNothing(T1))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 3-й поток.
        While (Not IsNothing(T2))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 4-й поток.
        While (Not IsNothing(T3))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 5-й поток.
        While (Not IsNothing(T4))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 6-й поток.
        While (Not IsNothing(T5))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 7-й поток.
        While (Not IsNothing(T6))
            Application.DoEvents()
        End While

        ' Подождем, пока закончится 8-й поток.
        While (Not IsNothing(T7))
            Application.DoEvents()
        End While

    End Sub


    ' Однопоточный поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads0(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Single-thread worker: scans every path in array order, then clears T0, which GetTaskT
        ' polls.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий однопоточный код.
        Dim c As Integer

        For c = 0 To path.Length - 1 Step 1
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T0 = Nothing

    End Sub
    ' 1-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads1(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans indexes StartPosT1 to EndPosT1 inclusive, then clears T to signal completion.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T1.
        Dim c As Integer

        For c = StartPosT1 To EndPosT1
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T = Nothing

    End Sub

    ' 2-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads2(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 2 and then clears T1.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T2.
        Dim c As Integer

        For c = StartPosT2 To EndPosT2
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T1 = Nothing

    End Sub

    ' 3-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads3(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 3 and then clears T2.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T3.
        Dim c As Integer

        For c = StartPosT3 To EndPosT3
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T2 = Nothing

    End Sub

    ' 4-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads4(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 4 and then clears T3.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T4.
        Dim c As Integer

        For c = StartPosT4 To EndPosT4
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T3 = Nothing

    End Sub

    ' 5-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads5(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 5 and then clears T4.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T5.
        Dim c As Integer

        For c = StartPosT5 To EndPosT5
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T4 = Nothing

    End Sub

    ' 6-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads6(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 6 and then clears T5.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T6.
        Dim c As Integer

        For c = StartPosT6 To EndPosT6
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T5 = Nothing

    End Sub

    ' 7-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads7(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 7 and then clears T6.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T7.
        Dim c As Integer

        For c = StartPosT7 To EndPosT7
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T6 = Nothing

    End Sub

    ' 8-й поток, реализуемый нижеследующей 
    ' подпрограммой.
    Private Sub vThreads8(ByVal parameters As Object())

        ' Раcпаковываем параметры.
        Dim path() As String = CType(parameters(0), String())
        ' Scans range 8, which always ends at the array's last index, then clears T7.
        Dim Recursive As Boolean = CBool(parameters(1))
        Dim ShowMS As Boolean = CBool(parameters(2))

        ' Выполним дорогостоящий код T8.
        Dim c As Integer

        For c = StartPosT8 To EndPosT8
            GetTaskJ(path(c), Recursive, ShowMS)
        Next

        ' Сигнализируем, что мы закончили.
        T7 = Nothing

    End Sub
#End Region
#End Region
End Module
