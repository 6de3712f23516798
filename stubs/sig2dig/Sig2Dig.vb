' Stand-in for the function generator's converter sig2dig (a device tool no registry serves).
' Called as: sig2dig -t SIGNED -d [-v] -i <max interval ms> -F <frequency code 3..6> -f <file.pol>
' It reads the .pol file ("Lower limit : x", "Upper limit : x", then "[start,end,c,b,a]" entries)
' and prints one .par line "I N R E V O1 O2" per entry:
'   I  = entry index            N  = polynomial degree (0..2)
'   R  = steps of the entry at the -i interval (16 bit)
'   E  = the -F frequency code  V  = c in thousandths (32 bit)
'   O1 = 1 for -t SIGNED, else 0  O2 = 1 for -d, else 0
' With -v the limits and the entry count go to standard error.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Module Sig2Dig

    Function Main(args As String()) As Integer
        Dim dInterval As Double = 1.0, iFreq As Integer = 3, sFile As String = "", bSigned, bD, bVerbose As Boolean
        For i As Integer = 0 To args.Length - 1
            Select Case args(i)
                Case "-t" : i += 1 : bSigned = args(i).Equals("SIGNED", StringComparison.OrdinalIgnoreCase)
                Case "-d" : bD = True
                Case "-v" : bVerbose = True
                Case "-i" : i += 1 : dInterval = Double.Parse(args(i), CultureInfo.InvariantCulture)
                Case "-F" : i += 1 : iFreq = Integer.Parse(args(i))
                Case "-f" : i += 1 : sFile = args(i).Trim(""""c)
            End Select
        Next
        If Not File.Exists(sFile) Then
            Console.Error.WriteLine("sig2dig: no .pol file [" & sFile & "]")
            Return 1
        End If

        Dim iIndex As Integer = 0
        For Each sLine As String In File.ReadAllLines(sFile)
            If sLine.Contains("limit") Then
                If bVerbose Then Console.Error.WriteLine(sLine)
                Continue For
            End If
            Dim m As Match = Regex.Match(sLine, "^\s*\[([^\[\]]+)\]")
            If Not m.Success Then Continue For
            Dim d As Double() = m.Groups(1).Value.Split(","c).Select(Function(s) Double.Parse(s, CultureInfo.InvariantCulture)).ToArray()
            Dim iDegree As Integer = If(d(4) <> 0, 2, If(d(3) <> 0, 1, 0))
            Dim iSteps As Integer = CInt(Math.Min(Short.MaxValue, Math.Round((d(1) - d(0)) * 1000 / dInterval)))
            Console.WriteLine(String.Join(" ", iIndex, iDegree, iSteps, iFreq, CInt(Math.Round(d(2) * 1000)), If(bSigned, 1, 0), If(bD, 1, 0)))
            iIndex += 1
        Next
        If bVerbose Then Console.Error.WriteLine("sig2dig: " & iIndex & " entries")
        Return 0
    End Function

End Module
