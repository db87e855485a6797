' Runs a Windows Forms window whose buttons time text building, show the user and computer names,
' and print String and StringBuilder demonstrations to the console. The build button reads an
' iteration count and times either String concatenation or StringBuilder appends with a CTimer. It
' shows the milliseconds and a size in the results label and the Debug output. The user button
' reads both names through a new CUser.
Imports System.Text
Imports System.Runtime.InteropServices

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Windows APIs "
    <DllImport("kernel32", EntryPoint:="GetComputerNameA", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function GetWorkstation(ByVal nameBuffer As System.Text.StringBuilder, _
          ByRef buffSize As Int32) As Int32
    End Function

    <DllImport("Advapi32.dll", EntryPoint:="GetUserName", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Sub GetUserName(ByVal nameBuffer As System.Text.StringBuilder, _
          ByRef buffSize As Int32)
    End Sub
#End Region

    <STAThread()> Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        Dim sbBuild As New StringBuilder()
        Dim sbOutput As New StringBuilder()
        Dim oTimer As New CTimer()
        Dim i, ctr, nLength As Integer

        ' Text that CInt can't read, such as an empty box, is reported in Results and nothing
        ' is timed. A count of zero or less skips both loops.
        Try
            ' CInt rounds decimal text to a whole number instead of failing, so only unconvertible
            ' text reaches the Catch.
            ctr = CInt(txtIterations.Text)
        Catch ex As Exception
            lblResults.Text = "Please enter a number of iterations"
            Exit Sub
        End Try
        lblResults.Text = ""
        ' Repaints now so the cleared label shows before the loop holds the UI thread.
        Refresh()
        ' Test repeated String concats 
        If radString.Checked = True Then
            ' s starts as Nothing, which & treats as empty, so for ctr = 3 the loop builds 1,2,3,
            ' and Len gives 6.
            Dim s As String
            oTimer.Start()
            ' Each & copies everything built so far into a new string, so total work grows with
            ' the square of ctr.
            For i = 1 To ctr
                s = s & i.ToString & ","
            Next
            nLength = Len(s)
        Else
            ' Test with default size buffer
            If radSBInit.Checked Then
                ' Reserves a comma plus the widest number's width per item, an upper bound: for
                ' ctr = 1000 that is 1000 * (4 + 1) = 5000 characters, so the timed loop never has
                ' to grow the buffer.
                sbBuild.EnsureCapacity(ctr * (Len(ctr.ToString()) + 1))
            End If
            oTimer.Start()
            For i = 1 To ctr
                sbBuild.Append(i.ToString()).Append(",")
            Next
            ' Capacity is the allocated size, not the appended length; with the reservation above
            ' it is at least that amount.
            nLength = sbBuild.Capacity
        End If
        oTimer.Stop()
        ' Display results and output to Debug window
        sbOutput.AppendFormat("Elapsed time {0:0000} ms, buffer length: {1}", oTimer.Milliseconds, nLength)
        lblResults.Text = sbOutput.ToString()
        Debug.WriteLine(sbOutput.ToString())
        oTimer = Nothing
    End Sub

    Private Sub btnAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAPI.Click
        Dim oUser As New CUser()
        Dim sbOutput As New StringBuilder(256)
        ' A new CUser has empty cached fields, so each property makes its Win32 call here.
        lblUser.Text = sbOutput.AppendFormat("UserName: {0}, WorkStation: {1}", oUser.Username, oUser.Workstation).ToString()
        oUser = Nothing
    End Sub

    Private Sub btnStrings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStrings.Click
        DemoStrings()
    End Sub

    Private Sub btnStringBuilders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStringBuilders.Click
        DemoStringBuilder()
    End Sub

    Private Sub DemoStrings()
        ' Demonstrate the String and StringBuilder functionality
        Dim sVal, sVal2, sVal3, sIntern, sMaybe, sDifferent, sTemp, sSame As String
        Dim sb As New StringBuilder()
        Dim sArray() As String

        ' Try concat of strings and String.Concat
        sVal = "ABC"
        sVal &= "DEF"
        Console.WriteLine("String.Concat result: {0}", sVal)

        sb.Append("ABC")
        sVal = sb.Append("DEF").ToString()
        Console.WriteLine("SB.Append result: {0}", sVal)

        ' sVal is ABCDEF here, so index 3 is D and Length is 6.
        Console.WriteLine("The char at position 3 in sVal is: {0} (string positions are zero-based)", sVal.Chars(3))
        Console.WriteLine("sVal.Length is: {0}", sVal.Length.ToString())

        ' Strings are immutable, so Insert and Replace return new strings: ABCXYZDEF, then
        ' ABCXY,DEF.
        sVal = sVal.Insert(3, "XYZ")
        Console.WriteLine("sVal after inserting XYZ at pos 3: {0}", sVal)
        sVal = sVal.Replace("Z"c, ","c)
        Console.WriteLine("sVal after replacing 'Z' with ',': {0}", sVal)
        sArray = sVal.Split(New Char() {","c})
        ' The split gives two elements; GetUpperBound(0) is 1, hence the + 1.
        Console.WriteLine("After Split, sArray has {0} elements, (0)={1} and (1)={2}", (sArray.GetUpperBound(0) + 1).ToString, sArray(0), sArray(1))

        ' Try string formatting
        Console.WriteLine(String.Format("Time now using String.Format = {0:f}", Now))
        Console.WriteLine("Time now using ToString format (RFC1123 pattern) = {0}", Now.ToString("r"))

        ' Try string culture-sensitive methods
        sVal = "Mixed Case Text"
        Console.WriteLine("ToLower: {0}", sVal.ToLower)
        Console.WriteLine("ToUpper: {0}", sVal.ToUpper)

        ' Try static String.Join
        Dim sFrag() As String = New String(2) {"A", "sentence", "fragment"}
        sVal = String.Join(" ", sFrag)
        Console.WriteLine("After Join, sVal = '{0}'", sVal)

        ' Try IndexOf and LastIndexOf with string and array of chars
        Dim nPos, nEnd As Integer
        ' In A sentence fragment, en occurs at 3, 6 and 16, so LastIndexOf gives 16 and the
        ' IndexOf of ten below gives 5.
        nPos = sVal.LastIndexOf("en")
        Console.WriteLine("LastIndexOf 'en' in sVal = {0}", nPos.ToString)
        nPos = sVal.IndexOf("ten")
        Console.WriteLine("IndexOf 'ten' in sVal = {0}", nPos.ToString)
        Dim aVowels() As Char = New Char(4) {"a"c, "e"c, "i"c, "o"c, "u"c}
        ' The uppercase A is not in the array, so the match is the e at index 3.
        Console.WriteLine("First lowercase vowel at pos: {0}", sVal.IndexOfAny(aVowels))

        ' Try the SubString and Remove functions
        sVal = sVal.Substring(nPos)
        Console.WriteLine("Substring of sVal beginning with 'ten': {0}", sVal)
        sVal = sVal.Remove(sVal.IndexOf("ment"), "ment".Length)
        Console.WriteLine("Remaining string after removal of 'ment': {0}", sVal)

        ' Try further String methods
        Dim bTest As Boolean = sVal.EndsWith("frag")
        Console.WriteLine("sVal.EndsWith(""frag""): {0}", bTest)
        bTest = sVal.StartsWith("A sen")
        Console.WriteLine("sVal.StartsWith(""A sen""): {0}", bTest)
        ' tence frag has 10 characters, so the pads add five dashes and then five plus signs:
        ' -----tence frag+++++.
        sVal = sVal.PadLeft(15, "-"c)
        Console.WriteLine("PadLeft to 15 with '-': '{0}'", sVal)
        sVal = sVal.PadRight(20, "+"c)
        Console.WriteLine("PadRight to 20 with '+': '{0}'", sVal)

        ' Try three forms of Trim, Copy, and Clone
        Dim aChars() As Char = New Char(1) {"-"c, "+"c}
        ' Trim() strips only white space, none here; the trims with aChars remove the padding,
        ' leaving tence frag.
        sVal = sVal.Trim()
        sVal = sVal.TrimEnd(aChars)
        Console.WriteLine("After TrimEnd, sVal = '{0}'", sVal)
        sVal = sVal.TrimStart(aChars)
        Console.WriteLine("After TrimStart, sVal = '{0}'", sVal)
        ' String.Clone returns the same instance while String.Copy makes a new one, so the Is
        ' tests below print True, then False twice.
        sVal2 = CStr(sVal.Clone())
        sVal3 = String.Copy(sVal2)
        Console.WriteLine("After Clone and Copy, sVal: {0}, sVal2: {1}, sVal3: {2}", sVal, sVal2, sVal3)

        ' ToCharArray and CopyTo
        Dim aChars2() As Char = New Char(9) {}
        Dim aChars3() As Char
        aChars3 = sVal.ToCharArray(0, 5)
        Console.Write("Char array using String.ToCharArray: ")
        For nEnd = 0 To 4
            Console.Write(aChars3(nEnd))
        Next
        Console.Write("{0}", vbCrLf)
        ' ToCharArray above took tence; this copies 4 characters from index 6, frag, into slots 2
        ' to 5 of aChars2, the only slots the loop prints.
        sVal.CopyTo(6, aChars2, 2, 4)
        Console.Write("Char array using String.CopyTo: ")
        For nEnd = 2 To 5
            Console.Write(aChars2(nEnd))
        Next
        Console.Write("{0}", vbCrLf)

        ' Try some comparisons
        Console.WriteLine("sVal Equals sVal2: {0}, sVal Is sVal2 (cloned): {1}", String.Equals(sVal, sVal2), sVal Is sVal2)
        Console.WriteLine("sVal2 Equals sVal3: {0}, sVal2 Is sVal3 (copied): {1}", String.Equals(sVal2, sVal3), sVal2 Is sVal3)
        Console.WriteLine("sVal Equals sVal3: {0}, sVal Is sVal3 (cloned, then copied): {1}", String.Equals(sVal, sVal3), sVal Is sVal3)
        ' A negative result means the first string sorts earlier and a positive one later; a
        ' prefix such as AB sorts before ABC.
        Console.WriteLine("Comparing 'ABC' to 'DEF': {0}", String.Compare("ABC", "DEF"))
        Console.WriteLine("Comparing 'ABC' to 'AB': {0}", String.Compare("ABC", "AB"))
        Console.WriteLine("Comparing 'ABC' to 'ABCD': {0}", String.Compare("ABC", "ABCD"))
        sVal = "ABC"
        ' CompareTo is culture-sensitive: strings differing only in case give nonzero results of
        ' opposite sign, and equal strings give 0.
        Console.WriteLine("Comparing 'ABC' to 'abc': {0}", sVal.CompareTo("abc"))
        sVal = "abc"
        Console.WriteLine("Comparing 'abc' to 'ABC': {0}", sVal.CompareTo("ABC"))
        Console.WriteLine("Comparing 'abc' to 'abc': {0}", sVal.CompareTo("abc"))

        ' Try enumeration of a string
        Dim strEnum As System.CharEnumerator
        Dim thisChar As Char
        sTemp = "This is a string"
        strEnum = sTemp.GetEnumerator
        Console.Write("Enumerating a String: ")
        Do While strEnum.MoveNext
            thisChar = strEnum.Current
            Console.Write(thisChar.ToString)
        Loop
        Console.Write("{0}", vbCrLf)

        ' Try Hashcode and GetTypeCode
        sVal = "Sarasota"
        Console.WriteLine("Hashcode for Sarasota: {0}", sVal.GetHashCode)
        Console.WriteLine("GetType for sEnum: {0}, GetTypeCode: {1}", sVal.GetType, sVal.GetTypeCode)

        ' Static String.Intern and String.[instance]IsInterned 
        ' sIntern refers to the literal "Shared", which is interned automatically
        ' sSame does *not* create a new string object, just gets a reference to the existing object
        sIntern = "Shared"
        sSame = sIntern
        Console.WriteLine("sSame Is sIntern?: {0}", sSame Is sIntern)
        ' sMaybe gets a reference to the same string object, because string literals are interned
        sMaybe = "Shared"
        Console.WriteLine("sMaybe Is sIntern?: {0}", sMaybe Is sIntern)
        ' sDifferent creates a new string object, and since it is assigned at runtime
        ' it is not automatically interned.
        sDifferent = "Sh"
        sDifferent = sDifferent & "ared"
        Console.WriteLine("sDifferent Is sIntern?: {0}", sDifferent Is sIntern)

        ' IsInterned returns the pooled reference or Nothing; SharedShared is built at runtime, so
        ' it is found only if that text was pooled elsewhere.
        Console.WriteLine("String sSame IsInterned? {0}", String.IsInterned(sSame))
        Console.WriteLine("String sSame & sSame IsInterned? {0}", String.IsInterned(sSame & sSame))
    End Sub


    ''' <summary>
    ''' Most builder methods change sb in place and return it, which lets calls chain; new builders
    ''' only start fresh texts.
    ''' </summary>
    Private Sub DemoStringBuilder()
        Dim sb As New StringBuilder()
        Dim dbl As Double = 37.85
        Dim b As Boolean = True

        sb.Append("Compound").Append("Word").Append("."c, 3)
        Console.WriteLine("SB.Append: {0}", sb.ToString)

        sb = New StringBuilder()
        sb.Append("Is it ").Append(b).Append(" that the answer is ").Append(dbl).Append("?")
        Console.WriteLine("SB.Append2: {0}", sb.ToString)

        sb = New StringBuilder()
        ' #0 prints 2 unpadded and 00 pads 7 to 07, giving v2.31.07.
        sb.AppendFormat("v{0:#0}.{1:00}.{2:00}", 2, 31, 7)
        Console.WriteLine("SB.AppendFormat: {0}", sb.ToString)

        ' Inserting at 1 gives version 2.31.07; removing 4 characters from index 3, sion, then
        ' leaves ver 2.31.07.
        sb.Insert(1, "ersion ")
        Console.WriteLine("SB.Insert: {0}", sb.ToString)

        sb.Remove(3, 4)
        Console.WriteLine("SB.Remove: {0}", sb.ToString)

        ' After ver becomes build, the dots in build 2.31.07 sit at 7 and 10; the range 7 to 10
        ' covers both, giving build 2,31,07.
        sb.Replace("ver", "build").Replace("."c, ","c, 7, 4)
        Console.WriteLine("SB.Replace: {0}", sb.ToString)

        Console.WriteLine("Chars at pos 6: {0}", sb.Chars(6).ToString)

        Dim sb2 As New StringBuilder()
        sb2.Append("build 2,31,07")
        Console.WriteLine("Equals: {0}", sb.Equals(sb2))

        ' Capacity is at least Length, here 13; MaxCapacity defaults to Int32.MaxValue.
        Console.WriteLine("Capacity: {0}, Length: {1}", sb.Capacity, sb.Length)
        Console.WriteLine("MaxCapacity: {0}, GetType: {1}", sb.MaxCapacity, sb.GetType)
    End Sub

    Private Sub Listings()

        Dim sbBuffer As New StringBuilder()
        Dim oTimer As CTimer
        Dim sbLarge As New StringBuilder(100000)
        Dim nSize, nTest As Integer

        nSize = 256
        ' EnsureCapacity only grows, so sbBuffer holds at least 256 while sbLarge got 100000 from
        ' its constructor.
        sbBuffer.EnsureCapacity(nSize)

        Console.WriteLine("sbBuf size: {0}, sbBig size: {1}", sbBuffer.Capacity, sbLarge.Capacity)

        oTimer = New CTimer
        Dim sbWork As New StringBuilder()
        ' This timer is never started or stopped, so its span is the default zero and the label
        ' shows 0 ms.
        lblResults.Text = sbWork.AppendFormat("Elapsed Time: {0} ms", oTimer.Milliseconds).ToString()
        Dim sTrim As String = "~a,b c;d,e~"
        Dim aChar(2) As Char
        aChar(0) = ","c
        aChar(1) = ";"c
        aChar(2) = "~"c
        ' Trim with chars strips listed characters only at the ends, so the inner ones stay: a,b
        ' c;d,e, length 9.
        sTrim = sTrim.Trim(aChar)
        nTest = sTrim.Length

    End Sub

End Class
