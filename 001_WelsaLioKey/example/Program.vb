' Starts the licence check for two product groups, prints what it reports, and stops after a few seconds.
' An optional argument is a licence server's address (e.g. 127.0.0.1, with stubs/LicenseServer running): a seat is then asked.
Module Program

    Sub Main(args As String())
        Dim check As New CCheckKey
        AddHandler check._evChanged, Sub(group, key) Console.WriteLine($"group {group}: {key.Mode} (product {key.ProductKey}, expires {key.dExpireProduct:d})")
        AddHandler check._evLog, Sub(text) Console.WriteLine($"log: {text}")

        check._Product_List(0, CHwKey.EnumKeyProducts.Next_Playout, CHwKey.EnumKeyProducts.Next_Libraries)
        check._Product_List(1, CHwKey.EnumKeyProducts.Radio_Playout_Basic, CHwKey.EnumKeyProducts.Radio_Playout_Standard)
        Console.WriteLine($"checking {check._ToStr(CHwKey.EnumKeyProducts.Next_Playout)} and {check._ToStr(CHwKey.EnumKeyProducts.Radio_Playout_Basic)}")

        If args.Length > 0 Then check._Remote_Address = args(0)
        check._Start()
        If args.Length > 0 Then check._Remote_Add(check._ToStr(CHwKey.EnumKeyProducts.Next_Playout))
        Threading.Thread.Sleep(4000)
        Console.WriteLine($"products licensed: {check._Products().Length}")
        check._Dispose()
    End Sub

End Module
