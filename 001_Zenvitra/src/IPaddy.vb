''' <summary>
''' Static helpers for IPv4 addresses and masks given as dotted-decimal text. All bit operations use
''' BitArray, which stores each byte least significant bit first, so bit index 7 is the high bit of
''' the first octet.
''' </summary>
Public Class IPaddy


    ''' <summary>
    ''' Returns the address as IPAddress writes it back, or "mask" when that text is one of the
    ''' masks GetPrefix lists. Null input gives "Null", unparsable text gives "FormatException", and
    ''' any other failure gives the exception message.
    ''' </summary>
    Public Shared Function parse(ByVal ipAddr As String) As String
        Dim temp As System.Net.IPAddress
        Dim bites() As Byte
        Try
            Dim BitArray1 As System.Collections.BitArray
            Dim retaba As Boolean = False
            Dim myip As [String]
            myip = ipAddr
            temp = System.Net.IPAddress.Parse(myip)
            bites = temp.GetAddressBytes()
            BitArray1 = New System.Collections.BitArray(bites)

            ' GetPrefix matches exact text, so the text IPAddress writes back is passed here
            ' rather than the raw input.
            If (GetPrefix(temp.ToString) > -1) Then
                retaba = True

            End If

            If retaba = False Then
                Return temp.ToString
            Else
                Return "mask"
            End If

        Catch e As ArgumentNullException
            Return "Null"
        Catch e As FormatException
            Return "FormatException"
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return "Message : " & e.Message

        End Try

    End Function
    ''' <summary>
    ''' Inverse of GetPrefix for prefixes 2 through 30 only. Any other length, including 0, 1, 31
    ''' and 32, returns "error".
    ''' </summary>
    Public Shared Function GetMask(ByVal prefix As Integer) As String
        Select Case prefix
            Case 2
                Return "192.0.0.0"
            Case 3
                Return "224.0.0.0"
            Case 4
                Return "240.0.0.0"
            Case 5
                Return "248.0.0.0"
            Case 6
                Return "252.0.0.0"
            Case 7
                Return "254.0.0.0"
            Case 8
                Return "255.0.0.0"
            Case 9
                Return "255.128.0.0"
            Case 10
                Return "255.192.0.0"
            Case 11
                Return "255.224.0.0"
            Case 12
                Return "255.240.0.0"
            Case 13
                Return "255.248.0.0"
            Case 14
                Return "255.252.0.0"
            Case 15
                Return "255.254.0.0"
            Case 16
                Return "255.255.0.0"
            Case 17
                Return "255.255.128.0"
            Case 18
                Return "255.255.192.0"
            Case 19
                Return "255.255.224.0"
            Case 20
                Return "255.255.240.0"
            Case 21
                Return "255.255.248.0"
            Case 22
                Return "255.255.252.0"
            Case 23
                Return "255.255.254.0"
            Case 24
                Return "255.255.255.0"
            Case 25
                Return "255.255.255.128"
            Case 26
                Return "255.255.255.192"
            Case 27
                Return "255.255.255.224"
            Case 28
                Return "255.255.255.240"
            Case 29
                Return "255.255.255.248"
            Case 30
                Return "255.255.255.252"
            Case Else
                Return "error"
        End Select
    End Function
    ''' <summary>
    ''' True when both addresses agree on every bit inside the mask prefix. Any parse failure or
    ''' other exception returns False. With Wildcard set, the mask bits are inverted before masking
    ''' and all 32 bits are compared, so the bits the wildcard sets never differ.
    ''' </summary>
    Public Shared Function InSameSubnet(ByVal sourceIP As String, ByVal Sourcemask As String, ByVal targetIP As String, Optional ByVal Wildcard As Boolean = False) As Boolean

        Dim srcIP As System.Net.IPAddress
        Dim srcBites() As Byte
        Dim srcBitArray As System.Collections.BitArray
        Dim srcBits As System.Collections.BitArray

        Dim trgIP As System.Net.IPAddress
        Dim trgBites() As Byte
        Dim trgBitArray As System.Collections.BitArray
        Dim trgBits As System.Collections.BitArray

        Dim mask As System.Net.IPAddress
        Dim mskBites() As Byte
        Dim mskBitArray As System.Collections.BitArray

        Try

            srcIP = System.Net.IPAddress.Parse(sourceIP)
            trgIP = System.Net.IPAddress.Parse(targetIP)
            mask = System.Net.IPAddress.Parse(Sourcemask)

            srcBites = srcIP.GetAddressBytes()
            srcBitArray = New System.Collections.BitArray(srcBites)

            trgBites = trgIP.GetAddressBytes()
            trgBitArray = New System.Collections.BitArray(trgBites)

            mskBites = mask.GetAddressBytes()
            mskBitArray = New System.Collections.BitArray(mskBites)
            If Wildcard Then
                ' Not and And change the BitArray they are called on, so from here mskBitArray
                ' holds the inverted mask.
                mskBitArray = mskBitArray.Not
            End If

            ' And overwrites srcBitArray and trgBitArray in place. mskBitArray is only read, so it
            ' can be reused for the second call.
            srcBits = srcBitArray.And(mskBitArray)
            trgBits = trgBitArray.And(mskBitArray)
            For i = 0 To If(Wildcard, 32, IPaddy.GetPrefix(Sourcemask)) - 1

                'prefix bits run from the high bit of each byte down
                Dim bit As Integer = (i \ 8) * 8 + (7 - i Mod 8)
                ' Example: i = 9 maps to index 8 + 6 = 14, the second highest bit of the second
                ' octet.
                If srcBits.Item(bit) <> trgBits.Item(bit) Then
                    Return False
                End If

            Next i
            Return True


        Catch e As ArgumentNullException
            Return False
        Catch e As FormatException
            Return False
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Only the class of sourceIP picks the classful mask. For class D or E, or when sourceIP is
    ''' itself a listed mask, the mask stays empty. Parsing it then fails inside InSameSubnet, and
    ''' the result is False.
    ''' </summary>
    Public Shared Function InSameMajorNet(ByVal sourceIP As String, ByVal targetIP As String) As Boolean

        Try
            Dim temp As String = ""
            Select Case IPaddy.GetClass(sourceIP)
                Case "A"
                    temp = "255.0.0.0"
                Case "B"
                    temp = "255.255.0.0"
                Case "C"
                    temp = "255.255.255.0"
            End Select

            If InSameSubnet(sourceIP, temp, targetIP) Then
                Return True
            End If

            Return False

        Catch e As ArgumentNullException
            Return False
        Catch e As FormatException
            Return False
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return False

        End Try

    End Function

    Public Shared Function GetMajorNet(ByVal sourceIP As String) As String

        Try
            Dim temp As String = ""
            Select Case IPaddy.GetClass(sourceIP)
                Case "A"
                    temp = "255.0.0.0"
                Case "B"
                    temp = "255.255.0.0"
                Case "C"
                    temp = "255.255.255.0"
            End Select

            Return GetNetworkAddress(sourceIP, temp)


        Catch e As ArgumentNullException
            Return ""
        Catch e As FormatException
            Return ""
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return ""

        End Try

    End Function
    Public Shared Function GetNetworkAddress(ByVal IP As String, ByVal mask As String) As String

        Dim address As System.Net.IPAddress
        Dim lnkmask As System.Net.IPAddress
        Dim lnkbitadd As System.Collections.BitArray
        Dim lnkbitmask As System.Collections.BitArray
        Dim lnkbitResult As System.Collections.BitArray
        Try
            address = System.Net.IPAddress.Parse(IP)
            lnkmask = System.Net.IPAddress.Parse(mask)
            lnkbitadd = New System.Collections.BitArray(address.GetAddressBytes)
            lnkbitmask = New System.Collections.BitArray(lnkmask.GetAddressBytes)
            lnkbitResult = New System.Collections.BitArray(32)
            ' And writes into lnkbitadd and returns it, so lnkbitResult is the same object as
            ' lnkbitadd.
            lnkbitResult = lnkbitadd.And(lnkbitmask)

            Return IPaddy.PrintValues(lnkbitResult, 32, True)

        Catch e As ArgumentNullException
            Return "-1"
        Catch e As FormatException
            Return "-1"
        Catch e As Exception
            Return "-1"
        End Try
    End Function

    Public Shared Function IsNetworkAddress(ByVal IP As String, ByVal mask As String) As Boolean

        Dim address As System.Net.IPAddress
        Dim lnkmask As System.Net.IPAddress
        Dim lnkbitadd As System.Collections.BitArray
        Dim lnkbitmask As System.Collections.BitArray
        Dim str1 As String
        Dim str2 As String
        Dim x As Integer
        Try
            address = System.Net.IPAddress.Parse(IP)
            lnkmask = System.Net.IPAddress.Parse(mask)
            lnkbitadd = New System.Collections.BitArray(address.GetAddressBytes)
            lnkbitmask = New System.Collections.BitArray(lnkmask.GetAddressBytes)
            str1 = ""
            str2 = ""
            ' str1 must be built first, because the And below overwrites lnkbitadd in place.
            ' Repeating the And on each pass gives the same bits, since ANDing with the same mask
            ' again changes nothing.
            For x = 0 To 31
                str1 &= lnkbitadd.Item(x).ToString
            Next
            For x = 0 To 31
                str2 &= lnkbitadd.And(lnkbitmask).Item(x).ToString
            Next
            If str1 = str2 Then
                Return True
            Else

                Return False
            End If

        Catch e As ArgumentNullException
            Return False
        Catch e As FormatException
            Return False
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' True when the address already has every host bit set. The check compares text, so IP must be
    ''' written exactly as PrintValues writes dotted decimal, with no leading zeros or spaces.
    ''' </summary>
    Public Shared Function IsBroadcastAddress(ByVal IP As String, ByVal mask As String) As Boolean

        Dim address As System.Net.IPAddress
        Dim lnkmask As System.Net.IPAddress
        Dim lnkbitadd As System.Collections.BitArray
        Dim lnkbitmask As System.Collections.BitArray
        Dim lnkbitResult As System.Collections.BitArray

        Try
            address = System.Net.IPAddress.Parse(IP)
            lnkmask = System.Net.IPAddress.Parse(mask)
            lnkbitadd = New System.Collections.BitArray(address.GetAddressBytes)
            lnkbitmask = New System.Collections.BitArray(lnkmask.GetAddressBytes)
            lnkbitResult = New System.Collections.BitArray(32)
            ' Not flips lnkbitmask in place, and then Or writes the host bits into lnkbitadd.
            lnkbitResult = lnkbitadd.Or(lnkbitmask.Not)

            If IP = IPaddy.PrintValues(lnkbitResult, 32, True) Then
                Return True
            End If
            Return False

        Catch e As ArgumentNullException
            Return False
        Catch e As FormatException
            Return False
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return False

        End Try

    End Function
    Public Shared Function GetBroadcastAddress(ByVal IP As String, ByVal mask As String) As String
        Dim address As System.Net.IPAddress
        Dim lnkmask As System.Net.IPAddress
        Dim lnkbitadd As System.Collections.BitArray
        Dim lnkbitmask As System.Collections.BitArray
        Dim lnkbitResult As System.Collections.BitArray

        Try
            address = System.Net.IPAddress.Parse(IP)
            lnkmask = System.Net.IPAddress.Parse(mask)
            lnkbitadd = New System.Collections.BitArray(address.GetAddressBytes)
            lnkbitmask = New System.Collections.BitArray(lnkmask.GetAddressBytes)
            lnkbitResult = New System.Collections.BitArray(32)
            lnkbitResult = lnkbitadd.Or(lnkbitmask.Not)

            Return IPaddy.PrintValues(lnkbitResult, 32, True)

        Catch e As ArgumentNullException
            Return "-1"
        Catch e As FormatException
            Return "-1"
        Catch e As Exception
            Return "-1"
        End Try

    End Function
    Public Shared Function GetClass(ByVal ipAddr As String) As String

        Dim temp As System.Net.IPAddress
        Dim bites() As Byte
        Try
            Dim BitArray1 As System.Collections.BitArray
            Dim retaba As Boolean = False
            Dim myip As [String]
            myip = ipAddr
            temp = System.Net.IPAddress.Parse(myip)
            bites = temp.GetAddressBytes()
            BitArray1 = New System.Collections.BitArray(bites)

            If (GetPrefix(temp.ToString) > -1) Then
                retaba = True

            End If

            If retaba = False Then
                If bites(0) < 128 Then
                    'returns A
                    Return "A"
                ElseIf bites(0) < 192 Then
                    'returns B
                    Return "B"
                ElseIf bites(0) < 224 Then
                    'returns C
                    Return "C"
                Else
                    Return ""
                End If

            Else
                Return ""
            End If

        Catch e As ArgumentNullException
            Return ""
        Catch e As FormatException
            Return ""
        Catch e As Exception

            System.Console.WriteLine("Exception caught!!!")
            System.Console.WriteLine("Source : " & e.Source)
            System.Console.WriteLine("Message : " & e.Message)
            Return ""

        End Try

    End Function
    Public Shared Function GetPrefix(ByVal mask As String) As Integer
        Select Case mask
            Case "192.0.0.0"
                Return 2 ' "192.0.0.0"
            Case "224.0.0.0"
                Return 3 ' "224.0.0.0"
            Case "240.0.0.0"
                Return 4 '"240.0.0.0"
            Case "248.0.0.0"
                Return 5 '"248.0.0.0"
            Case "252.0.0.0"
                Return 6 '"252.0.0.0"
            Case "254.0.0.0"
                Return 7 '"254.0.0.0"
            Case "255.0.0.0"
                Return 8 '"255.0.0.0"
            Case "255.128.0.0"
                Return 9 '"255.128.0.0"
            Case "255.192.0.0"
                Return 10 '"255.192.0.0"
            Case "255.224.0.0"
                Return 11 '"255.224.0.0"
            Case "255.240.0.0"
                Return 12 '"255.240.0.0"
            Case "255.248.0.0"
                Return 13 '"255.248.0.0"
            Case "255.252.0.0"
                Return 14 '"255.252.0.0"
            Case "255.254.0.0"
                Return 15 '"255.254.0.0"
            Case "255.255.0.0"
                Return 16 '"255.255.0.0"
            Case "255.255.128.0"
                Return 17 '"255.255.128.0"
            Case "255.255.192.0"
                Return 18 '"255.255.192.0"
            Case "255.255.224.0"
                Return 19 '"255.255.224.0"
            Case "255.255.240.0"
                Return 20 '"255.255.240.0"
            Case "255.255.248.0"
                Return 21 '"255.255.248.0"
            Case "255.255.252.0"
                Return 22 '"255.255.252.0"
            Case "255.255.254.0"
                Return 23 '"255.255.254.0"
            Case "255.255.255.0"
                Return 24 '"255.255.255.0"
            Case "255.255.255.128"
                Return 25 '"255.255.255.128"
            Case "255.255.255.192"
                Return 26 '"255.255.255.192"
            Case "255.255.255.224"
                Return 27 '"255.255.255.224"
            Case "255.255.255.240"
                Return 28 '"255.255.255.240"
            Case "255.255.255.248"
                Return 29 '"255.255.255.248"
            Case "255.255.255.252"
                Return 30 '"255.255.255.252"
            Case "255.255.255.254"
                Return 31 '"255.255.255.254"
            Case "255.255.255.255"
                Return 32 '"255.255.255.255"
            Case Else
                Return -1
        End Select
    End Function
    Public Shared Function GetHexMask(ByVal Addr As String) As String
        Dim mask As System.Net.IPAddress
        mask = System.Net.IPAddress.Parse(Addr)
        Dim temp As String
        Dim mybytes() As Byte

        mybytes = mask.GetAddressBytes
        temp = ""
        temp = Hex(mybytes(0))
        temp &= Hex(mybytes(1)).PadLeft(2, "0"c)
        temp &= Hex(mybytes(2)).PadLeft(2, "0"c)
        temp &= Hex(mybytes(3)).PadLeft(2, "0"c)
        Return "0x" & temp
    End Function

    ''' <summary>
    ''' Turns the first four bytes of a BitArray back into text: 32 binary digits, or dotted decimal
    ''' when deci is True.
    ''' </summary>
    Public Shared Function PrintValues(ByVal myBits As System.Collections.BitArray, ByVal myWidth As Integer, Optional ByVal deci As Boolean = False) As String

        Dim i As Integer
        Dim byte1 As String = ""
        Dim byte2 As String = ""
        Dim byte3 As String = ""
        Dim byte4 As String = ""

        ' myWidth becomes the highest index read for the last octet. Passing 32 reads bits 31 down
        ' to 24.
        myWidth = myWidth - 1
        ' Each octet is read from bit 7 down to 0 because BitArray keeps the low bit of each byte
        ' at the lower index.
        For i = 7 To 0 Step -1

            If Not myBits(i) Then
                byte1 &= 0
            Else
                byte1 &= 1
            End If

        Next i

        For i = 15 To 8 Step -1

            If Not myBits(i) Then
                byte2 &= 0
            Else
                byte2 &= 1
            End If

        Next i

        For i = 23 To 16 Step -1

            If Not myBits(i) Then
                byte3 &= 0
            Else
                byte3 &= 1
            End If

        Next i

        For i = myWidth To 24 Step -1

            If Not myBits(i) Then
                byte4 &= 0
            Else
                byte4 &= 1
            End If
        Next i

        If deci = False Then
            Return byte1 & byte2 & byte3 & byte4
        ElseIf deci = True Then
            Return IPaddy.BinaryToInteger(byte1) & "." & IPaddy.BinaryToInteger(byte2) & "." & IPaddy.BinaryToInteger(byte3) & "." & IPaddy.BinaryToInteger(byte4)
        End If

    End Function
    ''' <summary>
    ''' Reads the string four digits at a time as one hex digit, then parses the result. Example:
    ''' "11000000" becomes "C0" and then 192. Digits beyond the last full block of four are ignored.
    ''' </summary>
    Public Shared Function BinaryToInteger(ByVal binary_value As String) As Integer
        ' Convert binary string (in blocks of 4) into hex string
        Dim hex_string As String = ""
        For block As Integer = 0 To binary_value.Length \ 4 - 1
            Dim value As Integer = 0
            Dim digit_value As Integer = 1
            ' b runs from the last digit of the block to the first, so the rightmost digit is
            ' worth 1 and the leftmost 8.
            For b As Integer = 3 To 0 Step -1
                If binary_value.Substring(block * 4 + b, 1).Equals("1") Then
                    value += digit_value
                End If
                digit_value *= 2
            Next b
            hex_string &= value.ToString("X")
        Next block

        Return Integer.Parse(hex_string, System.Globalization.NumberStyles.HexNumber)

    End Function
    
    
    ''' <summary>
    ''' The highest address of the list, compared octet by octet, or "-1" for an empty list. The
    ''' caller's list is left as it is.
    ''' </summary>
    Public Shared Function getHighestIP(ByVal IPList As List(Of String)) As String
        Dim output As String = "-1"
        IPList = New List(Of String)(IPList)
        If IPList.Count = 0 Then Return output
        output = IPList(0)
        IPList.RemoveAt(0)
        While IPList.Count > 0
            If New Version(output) < New Version(IPList(0)) Then
                output = IPList(0)
            End If
            IPList.RemoveAt(0)
        End While

        Return output
    End Function


End Class
