' Loads and stores the settings of extraction records in one XML file, FileConfig. The file has a
' single Service root that holds the account attributes and an Extraction element. Each SQL child
' of Extraction has an Id GUID, connection and Excel attributes, up to four Statement children and
' a Schedule with Daily, Monthly and Weekly children. Assigning RecordID calls ReadParameters,
' which fills the public fields from the matching SQL element and substitutes defaults for missing
' values; SaveParameter writes the same fields back, and SaveParameterService writes only the
' account. Every method loads the file into its own XmlDocument, so the public fields are the only
' state the calls share.
Imports System.Xml
Imports System.Security.Cryptography
Imports System.IO

Imports waTester.clsSchedule


Public Class clsXMLParameters
    ''' <summary>
    ''' A relative file name, so it resolves against the process's current directory. Every load and
    ''' save in the class uses it.
    ''' </summary>
    Private FileConfig As String = "config.xml"
    ''' <summary>
    ''' Sentinel that GetAttribDate and GetAttribHeure return for a missing or empty attribute.
    ''' ReadParameters compares dates against it to decide when to substitute a default, and
    ''' GetXMLHeure puts every parsed time of day on this date.
    ''' </summary>
    Public Const MinDate As Date = #1/1/1753#

    Private _RecordID As Guid

    Public RepportServerURL As String

    Public ServicePage As String

    ''' <summary>
    ''' The initial value comes from the application settings; ServiceURL appends ServicePage to it.
    ''' </summary>
    Public ServerURL As String = My.Settings.waTester_Cronus_wsRepport
    Public Name As String
    Public UserName As String
    Public Password As String
    Public Server As String
    Public Database As String
    Public ServerType As String
    Public Statement1 As String
    Public Statement2 As String
    Public Statement3 As String
    Public Statement4 As String
    Public ScheduleDescription As String
    Public Enabled As Boolean
    Public TemplateId As Guid

    'schedule
    Public TimerType As ScheduleType
    Public DailyRecur As Integer
    Public MonthlyDay As Integer
    Public MonthlyNumOfMonth As Integer
    Public MonthlyTheDayType As MonthlyTheDayList
    Public MonthlyPartDay As Integer
    Public MonthlyDaySelect As Integer
    Public MonthlyEveryMonth As Integer
    Public WeeklyRecur As Integer
    Public Sunday As Integer
    Public Monday As Integer
    Public Tuesday As Integer
    Public Wednesday As Integer
    Public Thursday As Integer
    Public Friday As Integer
    Public Saturday As Integer
    Public OccurOnceEvery As DailyFrequencyType
    Public OccurEveryNumber As Integer
    Public OccurOnce As Date
    Public DailyFrequencyTime As Integer
    Public OccurStart As Date
    Public OccurEnd As Date
    Public StartDate As Date
    Public DurationEnd As Date
    Public DurationStart As Date
    Public EndNoDate As DurationDate

    Public UserAccount As String
    Public AccountPassword As String
    Public OwnerIdentification As Guid
    Public ProfileGUID As Guid

    Public ExcelFullPathFilename As String
    Public ExcelType As String

    ''' <summary>
    ''' Holds the list built by the last call to GetXMLExtractionCollection, replaced on each call.
    ''' </summary>
    Private cExtractionlist As Collection
    ''' <summary>
    ''' Holds the list built by the last call to GetXMLCollection, replaced on each call.
    ''' </summary>
    Private clist As Collection

    Public ReadOnly Property ServiceURL() As String
        Get
            ' Plain string concatenation, so any separator between the two parts must already be
            ' in one of them.
            Return ServerURL + ServicePage
        End Get
    End Property

    ''' <summary>
    ''' Assigning an Id reloads every field from the file at once. Set it before reading any field,
    ''' and after any edits, because the reload overwrites unsaved values in memory.
    ''' </summary>
    Public Property RecordID() As Guid
        Get
            Return _RecordID
        End Get
        Set(ByVal value As Guid)
            _RecordID = value
            Call ReadParameters()
        End Set
    End Property

    ''' <summary>
    ''' Sends UserAccount, AccountPassword and OwnerIdentification in the web service header and
    ''' stores the Guid returned by CheckAccount. If the call fails, the error is shown in a message
    ''' box and ProfileGUID keeps its earlier value.
    ''' </summary>
    Public Sub SetAccount()
        Try
            Dim cWsRep As New Cronus.wsRepport
            Dim MyHeader As New Cronus.MyHeader
            MyHeader.Password = AccountPassword
            MyHeader.UserName = UserAccount
            MyHeader.Owner = OwnerIdentification
            cWsRep.MyHeaderValue = MyHeader
            ProfileGUID = cWsRep.CheckAccount()
        Catch ex As Exception
            ShowErrorMessage("Erreur 12", ex)
        End Try
    End Sub

    Public Sub ShowErrorMessage(ByVal Title As String, ByVal ex As Exception)
        MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Needs an existing file with a Service root, since Load and root.SelectSingleNode would fail
    ''' otherwise. Returns False and leaves the file untouched when no SQL element carries this Id;
    ''' the file is saved only after a removal.
    ''' </summary>
    Public Function RemoveRecord(ByVal RecordId As Guid) As Boolean
        Dim doc As New XmlDocument()
        ' With no resolver, Load does not fetch external DTDs or entities that the file refers to.
        doc.XmlResolver = Nothing
        ' Load current file
        doc.Load(FileConfig)

        Dim root, collection As XmlNode

        root = doc.SelectSingleNode("Service")
        collection = root.SelectSingleNode("Extraction")
        If collection Is Nothing Then
            ' This element is created only in memory. When it was missing, the search below finds
            ' nothing and the method returns before any save.
            collection = doc.CreateElement("Extraction")
            root.AppendChild(collection)
        End If
        Dim nodeRemove As XmlNode
        ' The path begins with //, so it searches the whole document whatever the context node is.
        ' The Guid text is compared as a string against the Id attribute written by SaveParameter.
        nodeRemove = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordId.ToString() & "']")
        If nodeRemove Is Nothing Then Return False
        collection.RemoveChild(nodeRemove)
        doc.Save(FileConfig)
        Return True
    End Function
    ''' <summary>
    ''' This proc read the configuration file
    ''' Extraction_id is where the parameter read will be taken
    ''' The service must be always present and only one service is present in the config file
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub ReadParameters()
        ' Reads the file but never saves it. Elements created here exist only so the attribute
        ' helpers have a node to read their defaults from.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        Dim root As XmlNode

        ' Load current file; without one, every field reads as its default, as for a record the
        ' file does not hold.
        If IO.File.Exists(FileConfig) Then
            doc.Load(FileConfig)
        End If

        root = doc.SelectSingleNode("Service")
        If root Is Nothing Then
            ' A missing root gives an empty Service element, so the account fields read back as
            ' empty strings.
            root = doc.CreateElement("Service")
            doc.AppendChild(root)
        End If

        UserAccount = GetAttribString(root, "UserAccount")
        ' The stored text goes through clsEncDec.Decrypt, the counterpart of the Encrypt call in
        ' SaveParameterService.
        AccountPassword = clsEncDec.Decrypt(GetAttribString(root, "AccountPassword"))


        Dim collection As XmlNode


        collection = root.SelectSingleNode("Extraction")
        If collection Is Nothing Then
            collection = doc.CreateElement("Extraction")
            root.AppendChild(collection)
        End If

        ' Guid.Empty stops the read after the account fields. In that case the record fields keep
        ' whatever values they held before.
        If RecordID = Nothing Then Exit Sub


        Dim node, nodeStatement, nodeSchedule As XmlNode
        Dim nodeDaily, nodeMonthly, nodeWeekly As XmlNode
        node = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']")
        ' With no matching record, every following read sees an empty element and returns its
        ' default, which suits a new record.
        If node Is Nothing Then
            node = doc.CreateElement("SQL")
            collection.AppendChild(node)
        End If

        '********************************************************************
        '       Lecture des parametres de service
        '********************************************************************

        Name = GetAttribString(node, "Name")
        UserName = GetAttribString(node, "UserName")
        ' Decrypted here to mirror the Encrypt call in SaveParameter.
        Password = clsEncDec.Decrypt(GetAttribString(node, "Password"))
        Server = GetAttribString(node, "Server")
        Database = GetAttribString(node, "Database")
        ServerType = GetAttribString(node, "ServerType")
        ExcelFullPathFilename = GetAttribString(node, "ExcelFilename")
        ExcelType = GetAttribString(node, "ExcelType")
        Enabled = GetAttribBoolean(node, "Enabled")
        ' An absent TemplateId gives Guid.Empty, but text that is not a valid Guid throws.
        TemplateId = GetAttribGUID(node, "TemplateId")

        ' traitement de la requete 1
        nodeStatement = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=1]")
        If Not nodeStatement Is Nothing Then
            Statement1 = nodeStatement.InnerText
        End If
        ' traitement de la requete 2
        nodeStatement = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=2]")
        If Not nodeStatement Is Nothing Then
            Statement2 = nodeStatement.InnerText
        End If
        ' traitement de la requete 3
        nodeStatement = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=3]")
        If Not nodeStatement Is Nothing Then
            Statement3 = nodeStatement.InnerText
        End If
        ' traitement de la requete 4
        nodeStatement = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=4]")
        If Not nodeStatement Is Nothing Then
            Statement4 = nodeStatement.InnerText
        End If

        '********************************************************************
        '       Lecture du planning
        '********************************************************************
        nodeSchedule = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule")
        If nodeSchedule Is Nothing Then
            nodeSchedule = doc.CreateElement("Schedule")
            node.AppendChild(nodeSchedule)
        End If

        ScheduleDescription = GetAttribString(nodeSchedule, "Description")
        ' The Integer from GetAttribInt is converted implicitly to the enum type. A missing Type
        ' gives 0.
        TimerType = GetAttribInt(nodeSchedule, "Type")

        '-----& recurrence "Once"
        StartDate = GetAttribDate(nodeSchedule, "StartDate")
        ' A missing StartDate becomes the current time instead of the sentinel.
        If StartDate = MinDate Then
            StartDate = Now
        End If

        'start recurring
        '-----------occur once-------------

        OccurOnceEvery = GetAttribInt(nodeSchedule, "OccurOnceEvery")
        OccurEveryNumber = GetAttribInt(nodeSchedule, "OccurEveryNumber")
        ' Zero, whether from a missing attribute or a stored 0, becomes 1.
        If OccurEveryNumber = 0 Then OccurEveryNumber = 1
        ' GetAttribHeure keeps only the time of day. For example, a stored 08:30:00 becomes
        ' 08:30:00 on MinDate's day.
        OccurOnce = GetAttribHeure(nodeSchedule, "OccurOnce")
        DailyFrequencyTime = GetAttribInt(nodeSchedule, "DailyFrequencyTime")
        OccurStart = GetAttribHeure(nodeSchedule, "OccurStart")
        OccurEnd = GetAttribHeure(nodeSchedule, "OccurEnd")

        'duration
        DurationEnd = GetAttribDate(nodeSchedule, "DurationEnd")
        ' A missing end date becomes two years from now. A record read on the 10th of a month gets
        ' the 10th of the same month 24 months later.
        If DurationEnd = MinDate Then DurationEnd = Now.AddMonths(24)
        DurationStart = GetAttribDate(nodeSchedule, "DurationStart")
        If DurationStart = MinDate Then DurationStart = Now
        EndNoDate = GetAttribInt(nodeSchedule, "EndNoDate")

        'Daily Recurrence
        nodeDaily = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Daily")
        If nodeDaily Is Nothing Then
            nodeDaily = doc.CreateElement("Daily")
            nodeSchedule.AppendChild(nodeDaily)
        End If
        ' The default of 1 applies only when the attribute is missing or empty. A stored "0" is
        ' read back as 0.
        DailyRecur = GetAttribInt(nodeDaily, "DailyRecur", 1)

        'Monthly recurrence
        nodeMonthly = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Monthly")
        If nodeMonthly Is Nothing Then
            nodeMonthly = doc.CreateElement("Monthly")
            nodeSchedule.AppendChild(nodeMonthly)
        End If
        ' A stored "0" passes the default, so the zero test is still needed to turn it into 1.
        MonthlyDay = GetAttribInt(nodeMonthly, "MonthlyDay", 1)
        If MonthlyDay = 0 Then MonthlyDay = 1
        MonthlyNumOfMonth = GetAttribInt(nodeMonthly, "MonthlyNumOfMonth")
        If MonthlyNumOfMonth = 0 Then MonthlyNumOfMonth = 1
        MonthlyTheDayType = GetAttribInt(nodeMonthly, "MonthlyTheDayType")
        MonthlyPartDay = GetAttribInt(nodeMonthly, "MonthlyPartDay")
        MonthlyDaySelect = GetAttribInt(nodeMonthly, "MonthlyDaySelect")
        MonthlyEveryMonth = GetAttribInt(nodeMonthly, "MonthlyEveryMonth")
        If MonthlyEveryMonth = 0 Then MonthlyEveryMonth = 1

        'weekly recurrence
        nodeWeekly = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Weekly")
        If nodeWeekly Is Nothing Then
            nodeWeekly = doc.CreateElement("Weekly")
            nodeSchedule.AppendChild(nodeWeekly)
        End If
        WeeklyRecur = GetAttribInt(nodeWeekly, "WeeklyRecur")
        If WeeklyRecur = 0 Then WeeklyRecur = 1

        ' Each day is read as an integer, 0 when missing, and written back the same way by
        ' SaveParameter.
        Sunday = GetAttribInt(nodeWeekly, "Sunday")
        Monday = GetAttribInt(nodeWeekly, "Monday")
        Tuesday = GetAttribInt(nodeWeekly, "Tuesday")
        Wednesday = GetAttribInt(nodeWeekly, "Wednesday")
        Thursday = GetAttribInt(nodeWeekly, "Thursday")
        Friday = GetAttribInt(nodeWeekly, "Friday")
        Saturday = GetAttribInt(nodeWeekly, "Saturday")

    End Sub

    ''' <summary>
    ''' Writes only the account attributes on the root and leaves the Extraction records as they
    ''' are. When the file does not exist, it starts a new document with a UTF-8 declaration.
    ''' </summary>
    Public Sub SaveParameterService()
        ' Load current file
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        Dim root As XmlNode
        If Not IO.File.Exists(FileConfig) Then
            Dim xmlnode As XmlNode = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            doc.AppendChild(xmlnode)
        Else
            doc.Load(FileConfig)
        End If

        root = doc.SelectSingleNode("Service")
        If root Is Nothing Then
            root = doc.CreateElement("Service")
            doc.AppendChild(root)
        End If

        'write the Account Name, the password is encrypted
        SaveAttribute(root, "UserAccount", UserAccount)
        ' Encrypted before storing, which ReadParameters reverses with Decrypt.
        SaveAttribute(root, "AccountPassword", clsEncDec.Encrypt(AccountPassword))
        doc.Save(FileConfig)
    End Sub


    ''' <summary>
    ''' Writes every public field of the current record into its SQL element. The record, its
    ''' Statement children, its Schedule and the Schedule's sub-elements are reused when found and
    ''' created when not, so saving twice updates the record rather than duplicating it. RecordID
    ''' must be set first, because it is the key.
    ''' </summary>
    Public Sub SaveParameter()
        '********************************************************************
        '       Enregistrement des parametres de service
        '********************************************************************
        ' Load current file
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        Dim root, collection As XmlNode
        If Not IO.File.Exists(FileConfig) Then
            Dim xmlnode As XmlNode = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            doc.AppendChild(xmlnode)
        Else
            doc.Load(FileConfig)
        End If

        root = doc.SelectSingleNode("Service")
        If root Is Nothing Then
            root = doc.CreateElement("Service")
            doc.AppendChild(root)
        End If

        collection = root.SelectSingleNode("Extraction")
        If collection Is Nothing Then
            collection = doc.CreateElement("Extraction")
            root.AppendChild(collection)
        End If

        Dim node As XmlNode
        node = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']")
        If node Is Nothing Then
            node = doc.CreateElement("SQL")
            ' The Id is written only when the element is created, since an element found by Id
            ' already carries it.
            SaveAttribute(node, "Id", RecordID.ToString())
            collection.AppendChild(node)
        End If

        'write the Account informations
        SaveAttribute(node, "Name", Name)
        SaveAttribute(node, "UserName", UserName)
        ' Stored encrypted, so the file never holds the plain Password field.
        SaveAttribute(node, "Password", clsEncDec.Encrypt(Password))
        SaveAttribute(node, "Server", Server)
        SaveAttribute(node, "Database", Database)
        SaveAttribute(node, "ServerType", ServerType)
        SaveAttribute(node, "ExcelFilename", ExcelFullPathFilename)
        SaveAttribute(node, "ExcelType", ExcelType)
        SaveAttributeBoolean(node, "Enabled", Enabled)
        ' Guid.ToString yields the form that the Guid constructor in GetAttribGUID parses back.
        SaveAttribute(node, "TemplateId", TemplateId.ToString)

        Dim n As XmlNode

        ' Each Statement is looked up by its numeric Id and created with that Id when absent. Its
        ' text is then replaced by the field value.
        n = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=1]")
        If n Is Nothing Then
            n = doc.CreateElement("Statement")
            SaveAttribute(n, "Id", "1")
            node.AppendChild(n)
        End If
        n.InnerText = Statement1

        ' traitement de la requete 2
        n = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=2]")
        If n Is Nothing Then
            n = doc.CreateElement("Statement")
            SaveAttribute(n, "Id", "2")
            node.AppendChild(n)
        End If
        n.InnerText = Statement2

        ' traitement de la requete 3
        n = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=3]")
        If n Is Nothing Then
            n = doc.CreateElement("Statement")
            SaveAttribute(n, "Id", "3")
            node.AppendChild(n)
        End If
        n.InnerText = Statement3

        ' traitement de la requete 4
        n = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Statement[@Id=4]")
        If n Is Nothing Then
            n = doc.CreateElement("Statement")
            SaveAttribute(n, "Id", "4")
            node.AppendChild(n)
        End If
        n.InnerText = Statement4

        Dim nodeSchedule As XmlNode
        Dim nodeDaily, nodeMonthly, nodeWeekly As XmlNode

        nodeSchedule = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule")
        If nodeSchedule Is Nothing Then
            nodeSchedule = doc.CreateElement("Schedule")
            node.AppendChild(nodeSchedule)
        End If

        'type of recurrence
        SaveAttribute(nodeSchedule, "Type", TimerType)
        SaveAttribute(nodeSchedule, "Description", ScheduleDescription)
        SaveAttributeDate(nodeSchedule, "StartDate", StartDate)

        '-----& recurrence "Once"

        SaveAttribute(nodeSchedule, "OccurOnceEvery", OccurOnceEvery)
        SaveAttribute(nodeSchedule, "OccurEveryNumber", OccurEveryNumber)
        ' Written with the full date-time format. GetAttribHeure uses only the time part on the
        ' way back.
        SaveAttributeDate(nodeSchedule, "OccurOnce", OccurOnce)
        SaveAttribute(nodeSchedule, "DailyFrequencyTime", DailyFrequencyTime)
        SaveAttributeDate(nodeSchedule, "OccurStart", OccurStart)
        SaveAttributeDate(nodeSchedule, "OccurEnd", OccurEnd)
        SaveAttributeDate(nodeSchedule, "StartDate", StartDate)

        'duration
        SaveAttributeDate(nodeSchedule, "DurationEnd", DurationEnd)
        SaveAttributeDate(nodeSchedule, "DurationStart", DurationStart)
        SaveAttribute(nodeSchedule, "EndNoDate", EndNoDate)


        'Daily Recurrence
        nodeDaily = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Daily")
        If nodeDaily Is Nothing Then
            nodeDaily = doc.CreateElement("Daily")
            nodeSchedule.AppendChild(nodeDaily)
        End If
        SaveAttribute(nodeDaily, "DailyRecur", DailyRecur)

        'Monthly recurrence
        nodeMonthly = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Monthly")
        If nodeMonthly Is Nothing Then
            nodeMonthly = doc.CreateElement("Monthly")
            nodeSchedule.AppendChild(nodeMonthly)
        End If
        SaveAttribute(nodeMonthly, "MonthlyDay", MonthlyDay)
        SaveAttribute(nodeMonthly, "MonthlyNumOfMonth", MonthlyNumOfMonth)
        SaveAttribute(nodeMonthly, "MonthlyTheDayType", MonthlyTheDayType)
        SaveAttribute(nodeMonthly, "MonthlyPartDay", MonthlyPartDay)
        SaveAttribute(nodeMonthly, "MonthlyDaySelect", MonthlyDaySelect)
        SaveAttribute(nodeMonthly, "MonthlyEveryMonth", MonthlyEveryMonth)

        'weekly recurrence
        nodeWeekly = collection.SelectSingleNode("//Service/Extraction/SQL[@Id='" & RecordID.ToString() & "']/Schedule/Weekly")
        If nodeWeekly Is Nothing Then
            nodeWeekly = doc.CreateElement("Weekly")
            nodeSchedule.AppendChild(nodeWeekly)
        End If
        SaveAttribute(nodeWeekly, "WeeklyRecur", WeeklyRecur)
        SaveAttribute(nodeWeekly, "Sunday", Sunday)
        SaveAttribute(nodeWeekly, "Monday", Monday)
        SaveAttribute(nodeWeekly, "Tuesday", Tuesday)
        SaveAttribute(nodeWeekly, "Wednesday", Wednesday)
        SaveAttribute(nodeWeekly, "Thursday", Thursday)
        SaveAttribute(nodeWeekly, "Friday", Friday)
        SaveAttribute(nodeWeekly, "Saturday", Saturday)
        doc.Save(FileConfig)
    End Sub

    ''' <summary>
    ''' Writes "1" for True and "0" for False, the forms GetAttribBoolean and
    ''' GetXMLExtractionCollection test for.
    ''' </summary>
    Public Sub SaveAttributeBoolean(ByVal oNode As XmlNode, ByVal AttributeName As String, ByVal Value As Boolean)

        Dim oAttribute As XmlAttribute = oNode.Attributes(AttributeName)
        If oAttribute Is Nothing Then
            oAttribute = oNode.OwnerDocument.CreateAttribute(AttributeName)
        End If
        If Value = True Then
            oAttribute.InnerText = 1
        Else
            oAttribute.InnerText = 0
        End If

        ' Append leaves a single attribute of this name on the node, whether it was reused or
        ' newly created.
        oNode.Attributes.Append(oAttribute)
    End Sub

    ''' <summary>
    ''' Reuses the node's attribute of this name when it exists, so repeated saves overwrite the
    ''' value instead of adding a second attribute. Needs a node that belongs to a document, because
    ''' new attributes come from OwnerDocument.
    ''' </summary>
    Public Sub SaveAttribute(ByVal oNode As XmlNode, ByVal AttributeName As String, ByVal Value As String)

        Dim oAttribute As XmlAttribute = oNode.Attributes(AttributeName)
        If oAttribute Is Nothing Then
            oAttribute = oNode.OwnerDocument.CreateAttribute(AttributeName)
        End If
        oAttribute.InnerText = Value
        oNode.Attributes.Append(oAttribute)
    End Sub

    Public Sub SaveAttributeDate(ByVal oNode As XmlNode, ByVal AttributeName As String, ByVal Value As Date)

        Dim oAttribute As XmlAttribute = oNode.Attributes(AttributeName)
        If oAttribute Is Nothing Then
            oAttribute = oNode.OwnerDocument.CreateAttribute(AttributeName)
        End If
        ' Fixed width output: the year fills characters 0-3, the month 5-6, the day 8-9, the hour
        ' 11-12, the minute 14-15 and the second 17-18, which are the offsets GetXMLDate and
        ' GetXMLHeure read.
        oAttribute.InnerText = XmlConvert.ToString(Value, "yyyy-MM-ddTHH:mm:ss")
        oNode.Attributes.Append(oAttribute)
    End Sub

    ''' <summary>
    ''' Shortcut with a default of 0.
    ''' </summary>
    Public Function GetAttribInt(ByVal oNode As XmlNode, ByVal Attribname As String) As Integer
        Return GetAttribInt(oNode, Attribname, 0)
    End Function

    Public Function GetAttribInt(ByVal oNode As XmlNode, ByVal Attribname As String, ByVal DefaultValue As Integer) As Integer
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            Return DefaultValue
        Else
            If oAttribute.InnerText = "" Then
                Return DefaultValue
            Else
                ' Text that is not a whole number throws here. Missing or empty text never reaches
                ' this line.
                Return CType(oAttribute.InnerText, Integer)
            End If

        End If
    End Function

    ''' <summary>
    ''' A missing attribute gives an empty string, and an empty value is returned as is.
    ''' </summary>
    Public Function GetAttribString(ByVal oNode As XmlNode, ByVal Attribname As String) As String
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            Return ""
        End If

        Return oAttribute.InnerText
    End Function

    Public Function GetAttribGUID(ByVal oNode As XmlNode, ByVal Attribname As String) As Guid
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            ' Nothing for a Guid is Guid.Empty.
            Return Nothing
        End If

        Return New Guid(oAttribute.InnerText)
    End Function
    Public Function GetAttribBoolean(ByVal oNode As XmlNode, ByVal Attribname As String) As Boolean
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            ' Nothing converts to False, so a missing Enabled reads the same as "0".
            Return Nothing
        End If
        If oAttribute.InnerText = "1" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Missing or empty text gives MinDate. Any other text goes to GetXMLHeure, which keeps only
    ''' the time.
    ''' </summary>
    Public Function GetAttribHeure(ByVal oNode As XmlNode, ByVal Attribname As String) As Date
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            Return MinDate
        End If
        If oAttribute.InnerText = "" Then
            Return MinDate
        End If
        Return GetXMLHeure(oAttribute.InnerText)
    End Function

    ''' <summary>
    ''' Missing or empty text gives MinDate, which ReadParameters treats as no value.
    ''' </summary>
    Public Function GetAttribDate(ByVal oNode As XmlNode, ByVal Attribname As String) As Date
        Dim oAttribute As XmlAttribute = oNode.Attributes(Attribname)
        If oAttribute Is Nothing Then
            Return MinDate
        End If
        If oAttribute.InnerText = "" Then
            Return MinDate
        End If

        Return GetXMLDate(oAttribute.InnerText)
    End Function
    ''' <summary>
    ''' Reads the time from fixed offsets. For example, "...T14:05:30" gives hour 14, minute 5 and
    ''' second 30. Text without a T gives midnight. The result always falls on MinDate's day.
    ''' </summary>
    Public Function GetXMLHeure(ByVal sDate As String) As DateTime
        Dim hour As Integer = 0
        Dim minute As Integer = 0
        Dim second As Integer = 0
        If sDate.Contains("T") Then
            hour = CType(sDate.Substring(11, 2), Integer)
            minute = CType(sDate.Substring(14, 2), Integer)
            second = CType(sDate.Substring(17, 2), Integer)
        End If

        Return New Date(MinDate.Year, MinDate.Month, MinDate.Day, hour, minute, second)
    End Function

    ''' <summary>
    ''' Parses the layout SaveAttributeDate writes by position, not by culture. Text shorter than
    ''' ten characters, or with a T but shorter than nineteen, throws in Substring.
    ''' </summary>
    Public Function GetXMLDate(ByVal sDate As String) As DateTime
        Dim year As Integer
        Dim hour As Integer = 0
        Dim day As Integer
        Dim minute As Integer = 0
        Dim month As Integer
        Dim second As Integer = 0

        year = CType(sDate.Substring(0, 4), Integer)
        month = CType(sDate.Substring(5, 2), Integer)
        day = CType(sDate.Substring(8, 2), Integer)
        ' A date-only string gives midnight on that day.
        If sDate.Contains("T") Then
            hour = CType(sDate.Substring(11, 2), Integer)
            minute = CType(sDate.Substring(14, 2), Integer)
            second = CType(sDate.Substring(17, 2), Integer)
        End If
        Return New DateTime(year, month, day, hour, minute, second)
    End Function
    ''' <summary>
    ''' Returns Nothing when the file does not exist. Otherwise it returns every element under
    ''' Extraction, whatever its name, not only SQL records.
    ''' </summary>
    Public Function GetXMLExtractionList() As XmlNodeList
        If Not IO.File.Exists(FileConfig) Then
            Return Nothing
        End If

        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.Load(FileConfig)

        Dim root, collection As XmlNode
        Dim nodeList As XmlNodeList

        root = doc.SelectSingleNode("Service")
        ' An existing file must have a Service root, or this call fails on Nothing.
        collection = root.SelectSingleNode("Extraction")
        If collection Is Nothing Then
            collection = doc.CreateElement("Extraction")
            root.AppendChild(collection)
        End If

        nodeList = collection.SelectNodes("//Service/Extraction/*")
        Return nodeList
    End Function
    ''' <summary>
    ''' Builds one clsSQLProc per SQL element whose Enabled attribute is "1". It returns Nothing
    ''' when the file does not exist, and an empty collection when no record is enabled.
    ''' </summary>
    Public Function GetXMLExtractionCollection() As Collection
        If Not IO.File.Exists(FileConfig) Then
            Return Nothing
        End If

        cExtractionlist = New Collection
        ' Load current file
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.Load(FileConfig)

        Dim nodeList As XmlNodeList
        Dim cAttribute As XmlAttribute
        Dim tempRecordId As Guid
        Dim item As Object

        nodeList = doc.SelectNodes("//Service/Extraction/SQL")
        For Each item In nodeList
            ' item is typed Object, so Attributes is resolved at run time. Every SQL element needs
            ' an Enabled attribute, which SaveParameter always writes, or reading Value fails.
            cAttribute = item.Attributes("Enabled")
            If cAttribute.Value = "1" Then
                cAttribute = item.Attributes("Id")
                ' Text that is not a valid Guid throws and ends the whole listing.
                tempRecordId = New Guid(cAttribute.InnerText)
                cExtractionlist.Add(New clsSQLProc(tempRecordId))
            End If
        Next
        Return cExtractionlist
    End Function

    ''' <summary>
    ''' Same as GetXMLExtractionCollection, but takes every SQL element whatever its Enabled value.
    ''' </summary>
    Public Function GetXMLCollection() As Collection
        If Not IO.File.Exists(FileConfig) Then
            Return Nothing
        End If

        clist = New Collection
        ' Load current file
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.Load(FileConfig)

        Dim nodeList As XmlNodeList
        Dim cAttribute As XmlAttribute
        Dim tempRecordId As Guid
        Dim item As Object

        nodeList = doc.SelectNodes("//Service/Extraction/SQL")
        For Each item In nodeList
            cAttribute = item.Attributes("Id")
            tempRecordId = New Guid(cAttribute.InnerText)
            clist.Add(New clsSQLProc(tempRecordId))
        Next
        Return clist
    End Function
End Class
