''' <summary>
''' The rest of ConnModule (003): the time and date helpers the desk phone (and the agent
''' desktop, 001) call.
''' </summary>
Partial Module ConnModule

    ''' <summary>
    ''' Time from pStart to pEnd as "HH:mm:ss"; callers read it back with CDate, Hour, Minute and
    ''' Second.
    ''' </summary>
    Public Function ElapsedTimeMS(ByVal pStart As Date, ByVal pEnd As Date) As String
        Return Date.MinValue.Add(pEnd.Subtract(pStart).Duration()).ToString("HH:mm:ss")
    End Function

    ''' <summary>
    ''' Amount earned from pStart to pEnd at pPricePerHour: the hourly price as a per-second rate
    ''' times the seconds.
    ''' </summary>
    Public Function ElapsedTimeInSecondsAmount(ByVal pStart As Date, ByVal pEnd As Date, ByVal pPricePerHour As Double) As Double
        Return CDbl(pPricePerHour / 3600) * pEnd.Subtract(pStart).Duration().TotalSeconds
    End Function

    ''' <summary>
    ''' The date as the dt columns hold it, "yyyyMMdd" (the same text the stored-procedure path
    ''' sends).
    ''' </summary>
    Public Function FormatDateInUse(ByVal pDate As Date) As String
        Return pDate.ToString("yyyyMMdd")
    End Function

End Module
