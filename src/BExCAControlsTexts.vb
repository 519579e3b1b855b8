Imports com.sap.bi.et.Communication

''' <summary>
''' Localized labels for connection and system-information dialogs. Every getter queries the text
''' pool again on each access; nothing is cached. Each call passes a text-pool name, a number within
''' that pool and an English default text.
''' </summary>
Friend NotInheritable Class BExCAControlsTexts
    ''' <summary>
    ''' The private constructor prevents instances; only the shared properties are meant to be used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The getter sets its result by assigning the looked-up string to the property's own name,
    ''' which in Visual Basic becomes the return value when the Get block ends. The two tab-header
    ''' getters use Return instead, with the same effect.
    ''' </summary>
    Friend Shared ReadOnly Property YourConnectionParametersAreAsFollows() As String
        Get
            ' Numbers 331 to 355 of RSR_BEXANALYZER_TEXT form the connection and
            ' system-information labels. Changing a number makes the property show a different
            ' text.
            YourConnectionParametersAreAsFollows = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "331", "Your connection parameters are as follows")
        End Get
    End Property

    ''' <summary>
    ''' Client, User and Language take 332, 333 and 334, straight after the heading at 331, so these
    ''' four numbers form the connection-parameter group.
    ''' </summary>
    Friend Shared ReadOnly Property Client() As String
        Get
            Client = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "332", "Client")
        End Get
    End Property

    Friend Shared ReadOnly Property User() As String
        Get
            User = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "333", "User")
        End Get
    End Property

    Friend Shared ReadOnly Property Language() As String
        Get
            Language = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "334", "Language")
        End Get
    End Property

    ''' <summary>
    ''' Only the question text is returned here; any buttons or answer handling that go with it come
    ''' from the caller.
    ''' </summary>
    Friend Shared ReadOnly Property DoYouWantToSeeSystemInformation() As String
        Get
            DoYouWantToSeeSystemInformation = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "335", "Do you want to see System Information ?")
        End Get
    End Property

    Friend Shared ReadOnly Property SystemInformation() As String
        Get
            SystemInformation = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "336", "System information")
        End Get
    End Property

    Friend Shared ReadOnly Property NotImplemented() As String
        Get
            NotImplemented = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "337", "Not implemented")
        End Get
    End Property

    ''' <summary>
    ''' From 338 on, the system-information labels take numbers in declaration order: 338
    ''' Application server through 341 Datestamp, then 342 Host after the Hardware header. Within
    ''' 331 to 355 no number is skipped or repeated.
    ''' </summary>
    Friend Shared ReadOnly Property ApplicationServer() As String
        Get
            ApplicationServer = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "338", "Application server")
        End Get
    End Property

    Friend Shared ReadOnly Property CharacterType() As String
        Get
            CharacterType = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "339", "Character type")
        End Get
    End Property

    Friend Shared ReadOnly Property Database() As String
        Get
            Database = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "340", "Database")
        End Get
    End Property

    Friend Shared ReadOnly Property Datestamp() As String
        Get
            Datestamp = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "341", "Datestamp")
        End Get
    End Property

    ''' <summary>
    ''' This property is declared between Datestamp (341) and Host (342), but its number belongs to
    ''' the other pool. Reordering properties changes no lookup, because each getter names its own
    ''' pool and number.
    ''' </summary>
    Friend Shared ReadOnly Property HardwareTabHeader() As String
        Get
            ' This label comes from the separate pool RSR_BEXANALYZER_TEXT_DE, which has its own
            ' numbering. That is why 63 lies outside the 331–355 sequence.
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT_DE", "63", "Hardware")
        End Get
    End Property

    ''' <summary>
    ''' Host resumes the main pool at 342 right after the Hardware header, so the main sequence has
    ''' no gap where that header is declared.
    ''' </summary>
    Friend Shared ReadOnly Property Host() As String
        Get
            Host = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "342", "Host")
        End Get
    End Property

    ''' <summary>
    ''' Database (340) and Database system (343) are distinct entries, so choosing the wrong one of
    ''' these similar properties shows a different label.
    ''' </summary>
    Friend Shared ReadOnly Property DatabaseSystem() As String
        Get
            DatabaseSystem = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "343", "Database system")
        End Get
    End Property

    Friend Shared ReadOnly Property FloatingType() As String
        Get
            FloatingType = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "344", "Floating type")
        End Get
    End Property

    Friend Shared ReadOnly Property IntegerType() As String
        Get
            IntegerType = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "345", "Integer type")
        End Get
    End Property

    ''' <summary>
    ''' The number is passed as the string "346", not as an integer, and the lookup receives exactly
    ''' these characters.
    ''' </summary>
    Friend Shared ReadOnly Property IPAddress() As String
        Get
            IPAddress = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "346", "IP Address")
        End Get
    End Property

    Friend Shared ReadOnly Property OperatingSystem() As String
        Get
            OperatingSystem = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "347", "Operating system")
        End Get
    End Property

    Friend Shared ReadOnly Property Machine() As String
        Get
            Machine = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "348", "Machine")
        End Get
    End Property

    Friend Shared ReadOnly Property Protocol() As String
        Get
            Protocol = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "349", "Protocol")
        End Get
    End Property

    Friend Shared ReadOnly Property SAPRelease() As String
        Get
            SAPRelease = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "350", "SAP Release")
        End Get
    End Property

    ''' <summary>
    ''' SystemTabHeader takes 62, while HardwareTabHeader, declared earlier, takes 63. For these two
    ''' the declaration order and the numbering run opposite, which matters only when searching for
    ''' an entry by number.
    ''' </summary>
    Friend Shared ReadOnly Property SystemTabHeader() As String
        Get
            ' Also taken from RSR_BEXANALYZER_TEXT_DE, as number 62.
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT_DE", "62", "System")
        End Get
    End Property

    Friend Shared ReadOnly Property SystemID() As String
        Get
            SystemID = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "351", "System ID")
        End Get
    End Property

    Friend Shared ReadOnly Property SystemName() As String
        Get
            SystemName = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "352", "System name")
        End Get
    End Property

    Friend Shared ReadOnly Property TimeZone() As String
        Get
            TimeZone = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "353", "Time zone")
        End Get
    End Property

    ''' <summary>
    ''' UserName at 354 and User at 333 read separate pool entries.
    ''' </summary>
    Friend Shared ReadOnly Property UserName() As String
        Get
            UserName = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "354", "User name")
        End Get
    End Property

    ''' <summary>
    ''' DBHost at 355 closes the 331 to 355 block, in which each number is used by exactly one
    ''' property, 25 in all. Reusing a number there would point two properties at the same pool
    ''' entry.
    ''' </summary>
    Friend Shared ReadOnly Property DBHost() As String
        Get
            DBHost = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "355", "DB host")
        End Get
    End Property

    Friend Shared ReadOnly Property Ok() As String
        Get
            ' Number 217 sits outside the 331–355 block but is in the same pool as the other
            ' labels.
            Ok = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "217", "Ok")
        End Get
    End Property

    Friend Shared ReadOnly Property YouAreNotConnected() As String
        Get
            ' Numbers 534 to 537 hold the connect and logon labels in the same pool.
            YouAreNotConnected = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "534", "You are not connected.")
        End Get
    End Property

    ''' <summary>
    ''' Connect and Disconnect are separate entries at 535 and 536, so each wording can change in
    ''' the pool without affecting the other.
    ''' </summary>
    Friend Shared ReadOnly Property Connect() As String
        Get
            Connect = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "535", "Connect")
        End Get
    End Property

    Friend Shared ReadOnly Property Disconnect() As String
        Get
            Disconnect = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "536", "Disconnect")
        End Get
    End Property

    ''' <summary>
    ''' Logon at 537 is the highest number read here. Of the 32 properties, 30 read
    ''' RSR_BEXANALYZER_TEXT and 2 read RSR_BEXANALYZER_TEXT_DE.
    ''' </summary>
    Friend Shared ReadOnly Property Logon() As String
        Get
            Logon = BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "537", "Logon")
        End Get
    End Property

End Class
