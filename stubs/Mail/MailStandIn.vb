' Stand-in for the registration mail's SMTP server, which can't be reached here: an SMTP receiver
' on 127.0.0.1 (netDumbster) that prints each mail it receives.
' Usage: mono MailStandIn.exe [port]   (default 2525; runs until stopped)
Module MailStandIn

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 2525)
        Using server = netDumbster.smtp.Configuration.Configure().WithAddress(System.Net.IPAddress.Loopback).WithPort(port).Build()
            AddHandler server.MessageReceived, Sub(sender, e)
                                                   Dim m = e.Message
                                                   Console.WriteLine("From: " & m.FromAddress.ToString())
                                                   Console.WriteLine("To: " & String.Join(", ", m.ToAddresses.Select(Function(a) a.ToString())))
                                                   Console.WriteLine("Subject: " & m.Subject)
                                                   Console.WriteLine(m.MessageParts(0).BodyData)
                                                   Console.WriteLine(".")
                                               End Sub
            Console.WriteLine("Listening on 127.0.0.1:" & port)
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
        End Using
    End Sub

End Module
