''' <summary>
''' Choices of a data source's connector and schedule. The values are what config.xml stores, so
''' a setting never stored (0) reads back as the first member of each list.
''' </summary>
Public Class clsSchedule

    Public Enum ScheduleType
        Daily = 0
        OneTime = 1
        Weekly = 2
        Monthly = 3
    End Enum

    Public Enum MonthlyTheDayList
        Day = 0
        The = 1
    End Enum

    Public Enum DailyFrequencyType
        Occur_Every = 0
        Occur_Once = 1
    End Enum

    Public Enum DurationDate
        No_End_Date = 0
        End_Date = 1
    End Enum

    Public Enum FrequencyPartMonthList
        Premier = 0
        Deuxième = 1
        Troisième = 2
        Quatrième = 3
        Dernier = 4
    End Enum

    Public Enum DayList
        Dimanche = 0
        Lundi = 1
        Mardi = 2
        Mercredi = 3
        Jeudi = 4
        Vendredi = 5
        Samedi = 6
        Jour = 7
        Jour_de_semaine = 8
        Jour_de_fin_de_semaine = 9
    End Enum

    Public Enum DailyFrequencyHourOrMinute
        Hour = 0
        Minute = 1
        Second = 2
    End Enum

    Public Enum TimeList
        Heure_s = DailyFrequencyHourOrMinute.Hour
        Minute_s = DailyFrequencyHourOrMinute.Minute
        Seconde_s = DailyFrequencyHourOrMinute.Second
    End Enum

    Public Enum ServerProviderType
        MSSQL2008 = 0
        Excel = 1
        MSSQL2005 = 2
        DB2 = 3
        ODBC = 4
        Oracle = 5
    End Enum

    Public Enum ServerTypeToConnect
        SQL_Server = ServerProviderType.MSSQL2008
        Fichier_Excel = ServerProviderType.Excel
    End Enum

End Class
