' Stand-in for the Windows COM object "Schedule.Service" (Task Scheduler 2.0) so the program runs under Mono.
' VB's CreateObject("Schedule.Service") makes this class (ProgId below). Tasks are kept as files in the Task
' Scheduler XML schema: task folder "\A\B" is the directory <root>/A/B, task "N" in it is <root>/A/B/N.xml.
' <root> comes from the environment variable ALNOTOR_TASKS_DIR (default ~/.alnotor/tasks). Tasks are never run.
' Only the members that the program calls (late bound) are here.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

''' <summary>
''' Keeps each task as an XML tree: the wrapper classes hold live XElements and edit them in place,
''' Child creates a missing element in schema order, and RegisteredTask reloads its file on each
''' Definition read. Only RegisterTaskDefinition and the Enabled setter write files back. Unlike
''' Task Scheduler, several arguments are ignored, as noted below, and task and folder lists are
''' plain 0-based lists.
''' </summary>
<ComVisible(True), ProgId("Schedule.Service")>
Public Class ScheduleService
    Friend Shared ReadOnly Ns As XNamespace = "http://schemas.microsoft.com/windows/2004/02/mit/task"

    Friend Shared Function Root() As String
        Dim r As String = Environment.GetEnvironmentVariable("ALNOTOR_TASKS_DIR")
        If String.IsNullOrEmpty(r) Then r = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".alnotor", "tasks")
        Return r
    End Function

    ' "\A\B" -> <root>/A/B
    Friend Shared Function DirOf(ByVal TaskPath As String) As String
        Dim d As String = Root()
        For Each part As String In TaskPath.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
            d = Path.Combine(d, part)
        Next
        Return d
    End Function

    ''' <summary>
    ''' All four arguments are ignored, so no connection to another computer or account is made;
    ''' Task Scheduler uses them for exactly that.
    ''' </summary>
    Public Sub Connect(Optional ByVal serverName As Object = Nothing, Optional ByVal user As Object = Nothing,
                       Optional ByVal domain As Object = Nothing, Optional ByVal password As Object = Nothing)
        Directory.CreateDirectory(Root())
    End Sub

    Public Function GetFolder(ByVal FolderPath As String) As TaskFolder
        If Not Directory.Exists(DirOf(FolderPath)) Then Throw New FileNotFoundException("The system cannot find the file specified.", FolderPath)
        Return New TaskFolder(FolderPath)
    End Function

    ''' <summary>
    ''' flags is ignored here; Task Scheduler reserves it and requires 0.
    ''' </summary>
    Public Function NewTask(ByVal flags As Integer) As TaskDefinition
        Return New TaskDefinition(New XElement(Ns + "Task", New XAttribute("version", "1.2"),
                New XElement(Ns + "RegistrationInfo"), New XElement(Ns + "Triggers"),
                New XElement(Ns + "Principals", New XElement(Ns + "Principal", New XAttribute("id", "Author"))),
                New XElement(Ns + "Settings"), New XElement(Ns + "Actions", New XAttribute("Context", "Author"))))
    End Function

    ' Child element by name, made when asked for; elements of a sequence are kept in the schema's order.
    Private Shared ReadOnly Order() As String = {"Repetition", "StartBoundary", "EndBoundary", "ExecutionTimeLimit", "Enabled",
        "RandomDelay", "Delay", "UserId", "ScheduleByDay", "ScheduleByWeek", "ScheduleByMonth", "Command", "Arguments", "WorkingDirectory"}
    Friend Shared Function Child(ByVal parent As XElement, ByVal name As String) As XElement
        Dim el As XElement = parent.Element(Ns + name)
        If el Is Nothing Then
            el = New XElement(Ns + name)
            Dim rank As Integer = Array.IndexOf(Order, name)
            Dim after As XElement = parent.Elements().FirstOrDefault(Function(s) rank >= 0 And Array.IndexOf(Order, s.Name.LocalName) > rank)
            If after Is Nothing Then parent.Add(el) Else after.AddBeforeSelf(el)
        End If
        Return el
    End Function
    Friend Shared Function Text(ByVal parent As XElement, ByVal name As String) As String
        Dim el As XElement = parent.Element(Ns + name)
        Return If(el Is Nothing, "", el.Value)
    End Function
    Friend Shared Function Bool(ByVal v As Boolean) As String
        Return If(v, "true", "false")
    End Function
End Class

Public Class TaskFolder
    Public ReadOnly Path As String
    Public ReadOnly Name As String

    Friend Sub New(ByVal FolderPath As String)
        Dim parts() As String = FolderPath.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        Path = "\" & String.Join("\", parts)
        Name = If(parts.Length = 0, "\", parts(parts.Length - 1))
    End Sub

    ' A task name may carry a folder path: absolute ("\A\N") or relative to this folder ("A\N").
    Private Function FileOf(ByVal TaskName As String) As String
        Return ScheduleService.DirOf(If(TaskName.StartsWith("\"), "", Path) & "\" & TaskName) & ".xml"
    End Function

    Public Function GetTask(ByVal TaskName As String) As RegisteredTask
        If Not File.Exists(FileOf(TaskName)) Then Throw New FileNotFoundException("The system cannot find the file specified.", TaskName)
        Return New RegisteredTask(FileOf(TaskName))
    End Function

    ' flags 1 (TASK_ENUM_HIDDEN) includes tasks whose Settings\Hidden is true.
    Public Function GetTasks(ByVal flags As Integer) As List(Of RegisteredTask)
        ' Returns a 0-based List, unlike Task Scheduler's task collection, whose Item index starts
        ' at 1.
        Dim list As New List(Of RegisteredTask)
        For Each f As String In Directory.GetFiles(ScheduleService.DirOf(Path), "*.xml")
            Dim t As New RegisteredTask(f)
            If (flags And 1) = 1 OrElse t.Definition.Settings.Hidden = False Then list.Add(t)
        Next
        Return list
    End Function

    Public Function GetFolders(ByVal flags As Integer) As List(Of TaskFolder)
        ' Also a 0-based List, where Task Scheduler's folder collection is indexed from 1.
        Dim list As New List(Of TaskFolder)
        For Each d As String In Directory.GetDirectories(ScheduleService.DirOf(Path))
            list.Add(New TaskFolder(Path & "\" & IO.Path.GetFileName(d)))
        Next
        Return list
    End Function

    Public Function CreateFolder(ByVal subFolderName As String, Optional ByVal sddl As Object = Nothing) As TaskFolder
        ' sddl is ignored, so no security descriptor is applied to the new folder as Task
        ' Scheduler would.
        Dim fp As String = If(subFolderName.StartsWith("\"), "", Path) & "\" & subFolderName
        If Directory.Exists(ScheduleService.DirOf(fp)) Then Throw New IOException("Cannot create a file when that file already exists.")
        Directory.CreateDirectory(ScheduleService.DirOf(fp))
        Return New TaskFolder(fp)
    End Function

    Public Sub DeleteTask(ByVal TaskName As String, ByVal flags As Integer)
        ' flags is ignored; Task Scheduler reserves it and requires 0.
        If Not File.Exists(FileOf(TaskName)) Then Throw New FileNotFoundException("The system cannot find the file specified.", TaskName)
        File.Delete(FileOf(TaskName))
    End Sub

    ' flags: 1 validate only, 2 create, 4 update (6 create or update). logonType 3 = InteractiveToken.
    Public Function RegisterTaskDefinition(ByVal TaskPath As String, ByVal Definition As TaskDefinition, ByVal flags As Integer,
                                           ByVal UserId As Object, ByVal password As Object, ByVal LogonType As Object,
                                           Optional ByVal sddl As Object = Nothing) As RegisteredTask
        ' Only the root element's name and the presence of an action are checked, whereas Task
        ' Scheduler validates the whole definition. UserId, password and sddl are ignored, and of
        ' the flags only 1, 2 and 4 take effect, so 8 (disable) does nothing here.
        Dim x As XElement = Definition.Element
        If x.Name <> ScheduleService.Ns + "Task" OrElse x.Element(ScheduleService.Ns + "Actions") Is Nothing OrElse
           Not x.Element(ScheduleService.Ns + "Actions").HasElements Then
            Throw New ArgumentException("The task XML is not a Task with at least one action.")
        End If
        If (flags And 1) = 1 Then Return Nothing
        Dim f As String = FileOf(TaskPath)
        If File.Exists(f) And (flags And 4) = 0 Then Throw New IOException("Cannot create a file when that file already exists.")
        If Not File.Exists(f) And (flags And 2) = 0 Then Throw New FileNotFoundException("The system cannot find the file specified.", TaskPath)
        ' Only logon type 3 is written. Any other value leaves the principal's logon type as it
        ' was, whereas Task Scheduler records every type it accepts.
        If LogonType IsNot Nothing AndAlso Val(LogonType) = 3 Then
            ScheduleService.Child(ScheduleService.Child(ScheduleService.Child(x, "Principals"), "Principal"), "LogonType").Value = "InteractiveToken"
        End If
        Directory.CreateDirectory(IO.Path.GetDirectoryName(f))
        RegisteredTask.SaveXml(x, f)
        Return New RegisteredTask(f)
    End Function

    Public Function RegisterTask(ByVal TaskPath As String, ByVal XmlText As String, ByVal flags As Integer,
                                 ByVal UserId As Object, ByVal password As Object, ByVal LogonType As Object,
                                 Optional ByVal sddl As Object = Nothing) As RegisteredTask
        Return RegisterTaskDefinition(TaskPath, New TaskDefinition(XElement.Parse(XmlText)), flags, UserId, password, LogonType, sddl)
    End Function
End Class

Public Class RegisteredTask
    Private ReadOnly FileName As String

    Friend Sub New(ByVal f As String)
        FileName = f
    End Sub

    Friend Shared Sub SaveXml(ByVal x As XElement, ByVal f As String)
        Dim doc As New XDocument(New XDeclaration("1.0", "UTF-16", Nothing), x)
        Using w As New StreamWriter(f, False, Text.Encoding.Unicode)
            doc.Save(w)
        End Using
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return IO.Path.GetFileNameWithoutExtension(FileName)
        End Get
    End Property

    Public ReadOnly Property Definition As TaskDefinition
        Get
            Return New TaskDefinition(XElement.Load(FileName))
        End Get
    End Property

    Public ReadOnly Property Xml As String
        Get
            Return File.ReadAllText(FileName)
        End Get
    End Property

    Public Property Enabled As Boolean
        Get
            Return Definition.Settings.Enabled
        End Get
        Set(ByVal value As Boolean)
            Dim d As TaskDefinition = Definition
            d.Settings.Enabled = value
            SaveXml(d.Element, FileName)
        End Set
    End Property

    ' TASK_STATE: 1 disabled, 3 ready (no task ever runs here).
    Public ReadOnly Property State As Integer
        Get
            Return If(Enabled, 3, 1)
        End Get
    End Property
End Class

Public Class TaskDefinition
    Friend ReadOnly Element As XElement
    Friend Sub New(ByVal x As XElement)
        Element = x
    End Sub
    Public ReadOnly Property RegistrationInfo As RegistrationInfo
        Get
            Return New RegistrationInfo(ScheduleService.Child(Element, "RegistrationInfo"))
        End Get
    End Property
    Public ReadOnly Property Settings As TaskSettings
        Get
            Return New TaskSettings(Element)
        End Get
    End Property
    Public ReadOnly Property Principal As TaskPrincipal
        Get
            Return New TaskPrincipal(ScheduleService.Child(ScheduleService.Child(Element, "Principals"), "Principal"))
        End Get
    End Property
    Public ReadOnly Property Triggers As TriggerCollection
        Get
            Return New TriggerCollection(ScheduleService.Child(Element, "Triggers"))
        End Get
    End Property
    Public ReadOnly Property Actions As ActionCollection
        Get
            Return New ActionCollection(ScheduleService.Child(Element, "Actions"))
        End Get
    End Property
End Class

Public Class RegistrationInfo
    Private ReadOnly X As XElement
    Friend Sub New(ByVal el As XElement)
        X = el
    End Sub
    Public Property Author As String
        Get
            Return ScheduleService.Text(X, "Author")
        End Get
        Set(ByVal value As String)
            ScheduleService.Child(X, "Author").Value = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return ScheduleService.Text(X, "Description")
        End Get
        Set(ByVal value As String)
            ScheduleService.Child(X, "Description").Value = value
        End Set
    End Property
End Class

Public Class TaskSettings
    Private ReadOnly Task As XElement
    Private ReadOnly Property X As XElement
        Get
            Return ScheduleService.Child(Task, "Settings")
        End Get
    End Property
    Friend Sub New(ByVal taskEl As XElement)
        Task = taskEl
    End Sub
    Public WriteOnly Property DisallowStartIfOnBatteries As Boolean
        Set(ByVal value As Boolean)
            ScheduleService.Child(X, "DisallowStartIfOnBatteries").Value = ScheduleService.Bool(value)
        End Set
    End Property
    Public WriteOnly Property StopIfGoingOnBatteries As Boolean
        Set(ByVal value As Boolean)
            ScheduleService.Child(X, "StopIfGoingOnBatteries").Value = ScheduleService.Bool(value)
        End Set
    End Property
    ' TASK_COMPATIBILITY 2, 3, 4 -> schema version 1.2, 1.3, 1.4 of the Task element.
    Public WriteOnly Property Compatibility As Integer
        Set(ByVal value As Integer)
            Task.SetAttributeValue("version", "1." & Math.Max(2, value))
        End Set
    End Property
    Public Property Enabled As Boolean
        Get
            Return ScheduleService.Text(X, "Enabled") <> "false"
        End Get
        Set(ByVal value As Boolean)
            ScheduleService.Child(X, "Enabled").Value = ScheduleService.Bool(value)
        End Set
    End Property
    Public ReadOnly Property Hidden As Boolean
        Get
            Return ScheduleService.Text(X, "Hidden") = "true"
        End Get
    End Property
End Class

Public Class TaskPrincipal
    Private ReadOnly X As XElement
    Friend Sub New(ByVal el As XElement)
        X = el
    End Sub
    ' TASK_RUNLEVEL 0 LeastPrivilege, 1 HighestAvailable.
    Public WriteOnly Property RunLevel As Integer
        Set(ByVal value As Integer)
            ScheduleService.Child(X, "RunLevel").Value = If(value = 1, "HighestAvailable", "LeastPrivilege")
        End Set
    End Property
End Class

Public Class TriggerCollection
    Implements IEnumerable
    ' TASK_TRIGGER_TYPE2 -> element name; 2-5 are CalendarTrigger with a ScheduleBy... child.
    Friend Shared ReadOnly Names() As String = {"EventTrigger", "TimeTrigger", "CalendarTrigger", "CalendarTrigger", "CalendarTrigger",
        "CalendarTrigger", "IdleTrigger", "RegistrationTrigger", "BootTrigger", "LogonTrigger", "", "SessionStateChangeTrigger"}
    Friend Shared ReadOnly Schedules() As String = {"ScheduleByDay", "ScheduleByWeek", "ScheduleByMonth", "ScheduleByMonthDayOfWeek"}
    Private ReadOnly X As XElement
    Friend Sub New(ByVal el As XElement)
        X = el
    End Sub
    Public Function Create(ByVal Type As Integer) As TaskTrigger
        Dim el As New XElement(ScheduleService.Ns + Names(Type))
        If Type >= 2 And Type <= 5 Then el.Add(New XElement(ScheduleService.Ns + Schedules(Type - 2)))
        X.Add(el)
        Return New TaskTrigger(el)
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return X.Elements().Count()
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return X.Elements().Select(Function(e) New TaskTrigger(e)).GetEnumerator()
    End Function
End Class

Public Class TaskTrigger
    Private ReadOnly X As XElement
    Friend Sub New(ByVal el As XElement)
        X = el
    End Sub
    Private Function Schedule(ByVal name As String) As XElement
        Return ScheduleService.Child(X, name)
    End Function

    Public ReadOnly Property Type As Integer
        Get
            Dim t As Integer = Array.IndexOf(TriggerCollection.Names, X.Name.LocalName)
            If t = 2 Then
                For s As Integer = 0 To 3
                    If X.Element(ScheduleService.Ns + TriggerCollection.Schedules(s)) IsNot Nothing Then Return 2 + s
                Next
            End If
            Return t
        End Get
    End Property
    Public WriteOnly Property Id As String
        Set(ByVal value As String)
            X.SetAttributeValue("id", value)
        End Set
    End Property
    Public WriteOnly Property StartBoundary As String
        Set(ByVal value As String)
            ScheduleService.Child(X, "StartBoundary").Value = value
        End Set
    End Property
    Public WriteOnly Property Enabled As Boolean
        Set(ByVal value As Boolean)
            ScheduleService.Child(X, "Enabled").Value = ScheduleService.Bool(value)
        End Set
    End Property
    ' Boot and logon triggers: an XML duration such as PT30S, "" when unset.
    Public ReadOnly Property Delay As String
        Get
            Return ScheduleService.Text(X, "Delay")
        End Get
    End Property
    Public WriteOnly Property DaysInterval As Integer
        Set(ByVal value As Integer)
            ScheduleService.Child(Schedule("ScheduleByDay"), "DaysInterval").Value = value.ToString
        End Set
    End Property
    Public WriteOnly Property WeeksInterval As Integer
        Set(ByVal value As Integer)
            ScheduleService.Child(Schedule("ScheduleByWeek"), "WeeksInterval").Value = value.ToString
        End Set
    End Property
    ' Bit mask, Sunday = 1 ... Saturday = 64 -> <DaysOfWeek><Sunday />...</DaysOfWeek>.
    Public WriteOnly Property DaysOfWeek As Integer
        Set(ByVal value As Integer)
            Dim d As XElement = ScheduleService.Child(Schedule("ScheduleByWeek"), "DaysOfWeek")
            d.RemoveNodes()
            For i As Integer = 0 To 6
                If (value >> i And 1) = 1 Then d.Add(New XElement(ScheduleService.Ns + [Enum].GetName(GetType(DayOfWeek), i)))
            Next
        End Set
    End Property
    ' Bit mask, day 1 = 1 ... day 31 = 2^30 -> <DaysOfMonth><Day>n</Day>...</DaysOfMonth>.
    Public WriteOnly Property DaysOfMonth As Integer
        Set(ByVal value As Integer)
            Dim d As XElement = ScheduleService.Child(Schedule("ScheduleByMonth"), "DaysOfMonth")
            d.Elements(ScheduleService.Ns + "Day").Where(Function(e) e.Value <> "Last").Remove()
            For i As Integer = 0 To 30
                If (value >> i And 1) = 1 Then d.Add(New XElement(ScheduleService.Ns + "Day", i + 1))
            Next
        End Set
    End Property
    Public WriteOnly Property RunOnLastDayOfMonth As Boolean
        Set(ByVal value As Boolean)
            Dim d As XElement = ScheduleService.Child(Schedule("ScheduleByMonth"), "DaysOfMonth")
            d.Elements(ScheduleService.Ns + "Day").Where(Function(e) e.Value = "Last").Remove()
            If value Then d.Add(New XElement(ScheduleService.Ns + "Day", "Last"))
        End Set
    End Property
End Class

Public Class ActionCollection
    Implements IEnumerable
    ' TASK_ACTION_TYPE -> element name.
    Private Shared ReadOnly Names() As String = {"Exec", "", "", "", "", "ComHandler", "SendEmail", "ShowMessage"}
    Private ReadOnly X As XElement
    Friend Sub New(ByVal el As XElement)
        X = el
    End Sub
    Public Function Create(ByVal Type As Integer) As TaskAction
        Dim el As New XElement(ScheduleService.Ns + Names(Type))
        X.Add(el)
        Return New TaskAction(el, Type)
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return X.Elements().Count()
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return X.Elements().Select(Function(e) New TaskAction(e, Array.IndexOf(Names, e.Name.LocalName))).GetEnumerator()
    End Function
End Class

Public Class TaskAction
    Private ReadOnly X As XElement
    Public ReadOnly Type As Integer
    Friend Sub New(ByVal el As XElement, ByVal t As Integer)
        X = el
        Type = t
    End Sub
    Public WriteOnly Property Id As String
        Set(ByVal value As String)
            X.SetAttributeValue("id", value)
        End Set
    End Property
    Public Property Path As String
        Get
            Return ScheduleService.Text(X, "Command")
        End Get
        Set(ByVal value As String)
            ScheduleService.Child(X, "Command").Value = value
        End Set
    End Property
    Public Property Arguments As String
        Get
            Return ScheduleService.Text(X, "Arguments")
        End Get
        Set(ByVal value As String)
            ScheduleService.Child(X, "Arguments").Value = value
        End Set
    End Property
    Public WriteOnly Property WorkingDirectory As String
        Set(ByVal value As String)
            ScheduleService.Child(X, "WorkingDirectory").Value = value
        End Set
    End Property
End Class
