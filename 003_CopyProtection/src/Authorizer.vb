' Wraps a native authorization library and turns its results into a four-element ArrayList for
' callers. CheckAuthorization first checks the library against fixed customer and product numbers.
' It then asks for the license state and maps each pair of returned status and license type to a
' status word, a message, display text and a nag flag. Both native calls get a random value and
' are expected to return a status raised by an offset derived from that value. The offset is
' removed before any status comparison. CheckTheFlag is a direct pass-through to a third entry
' point.
Imports System.Runtime.InteropServices

Public Class Authorizer

    'Error values are returned by checkLicense in parameter ErrorCode
    'Values 0 - 100 can have meaning other than the meanings shown below

    Private Const CPROT_PRODUCT_AUTHORIZED As Integer = 10000
    Private Const CPROT_OK As Integer = 0

    Private Const CPROT_NOT_AUTHORIZED As Integer = 1
    Private Const CPROT_UNLIMITED_USAGE As Integer = 2
    Private Const CPROT_LEASE_PERIOD_LIMITED As Integer = 3
    Private Const CPROT_AUTHORIZED_USES_LIMITED As Integer = 4
    Private Const CPROT_DEMO_DAYS_LIMITED As Integer = 5
    Private Const CPROT_DEMO_USES_LIMITED As Integer = 6
    Private Const CPROT_DEMO_USES_DAYS_LIMITED As Integer = 7
    Private Const CPROT_LIMITED_NETWORK_LICENSES As Integer = 8
    Private Const CPROT_DEMO_DAYS_EXPIRED As Integer = 9
    Private Const CPROT_DEMO_USES_EXPIRED As Integer = 10
    Private Const CPROT_LEASE_PERIOD_EXPIRED As Integer = 11
    Private Const CPROT_AUTHORIZED_USES_EXPIRED As Integer = 12
    Private Const CPROT_LEASE_USES_LIMITED As Integer = 13

    ''' <summary>
    ''' Shares the value 0 with CPROT_OK; the call decides which meaning applies. After ValidateDLL,
    ''' 0 means the library is for another product; after CheckLicense, 0 means the last day or use.
    ''' </summary>
    Private Const CPROT_NEVER_AUTHORIZED As Integer = 0

    Private Const CPROT_MISSING_PARM As Integer = -1
    Private Const CPROT_BAD_PARM As Integer = -2
    Private Const CPROT_BAD_UNLOCK_CODE As Integer = -3
    Private Const CPROT_PRODUCT_NOT_AUTHORIZED As Integer = -4
    Private Const CPROT_DEMO_EXPIRED As Integer = -5
    Private Const CPROT_EVAL_USES_EXPIRED As Integer = -6
    Private Const CPROT_LEASE_EXPIRED As Integer = -7
    Private Const CPROT_USES_EXHAUSED As Integer = -8
    Private Const CPROT_WINDOWS_API_FAILURE_1 As Integer = -9
    Private Const CPROT_WINDOWS_API_FAILURE_2 As Integer = -10
    Private Const CPROT_SERVICE_INSTALL_FAILED As Integer = -11
    Private Const CPROT_SERVICE_FAILURE As Integer = -12
    Private Const CPROT_HARDDRIVE_READ_FAILURE As Integer = -13
    Private Const CPROT_HARDDRIVE_WRITE_FAILURE As Integer = -14
    Private Const CPROT_NO_ROOM_FOR_ENTRY As Integer = -15
    Private Const CPROT_FIND_ENTRY_FAILURE As Integer = -16

    Private Const CPROT_INTERNET_DLL_NOT_PRESENT As Integer = -17
    Private Const CPROT_CANNOT_LOAD_INTERNET_DLL As Integer = -18
    Private Const CPROT_ERROR_GETTING_UNLOCKING_CODE As Integer = -19
    Private Const CPROT_INVALID_LICENSE_NUMBER As Integer = -20
    Private Const CPROT_LICENSE_NUMBER_ALREADY_USED As Integer = -21
    Private Const CPROT_UNSUPPORTED_LICENSE_NUMBER As Integer = -22
    Private Const CPROT_CANNOT_ACCESS_WEB_SITE As Integer = -23
    Private Const CPROT_CONCURRENT_USERS_EXCEEDED As Integer = -24

    Private Const CPROT_UNABLE_TO_READ_FROM_MEDIA As Integer = -25
    Private Const CPROT_UNABLE_TO_WRITE_TO_MEDIA As Integer = -26
    Private Const CPROT_INVALID_MEDIA_DATA As Integer = -27
    Private Const CPROT_LICENSE_ALREADY_INSTALLED As Integer = -28
    Private Const CPROT_UNKNOWN_ERROR As Integer = -29
    Private Const CPROT_INAPPROPRIATE_FUNCTION_CALL As Integer = -30
    Private Const CPROT_LICENSE_ALREADY_RETURNED As Integer = -31
    Private Const CPROT_DLL_NOT_CUSTOMIZED As Integer = -32

    ''' <summary>
    ''' Values placed in element 0 of the result; callers tell outcomes apart by these exact
    ''' strings.
    ''' </summary>
    Private Const CPROT_RETURN_TRUE As String = "SUCCESS"
    Private Const CPROT_RETURN_FALSE As String = "FAIL"
    Private Const CPROT_RETURN_LEASE_EXPIRED As String = "LEASE EXPIRED"
    Private Const CPROT_RETURN_SHOW_NAG As String = "SHOW NAG"

    ''' <summary>
    ''' Every parameter is ByRef Int64, so the native side receives a pointer to a 64-bit integer
    ''' and can write the value back.
    ''' </summary>
    <DllImportAttribute("Filechck.dll", EntryPoint:="CheckLicense")> _
    Private Shared Function CheckLicense(ByRef ParmValue As Int64) As Int32
    End Function
    <DllImportAttribute("Filechck.dll", EntryPoint:="CheckFlags")> _
    Private Shared Function CheckFlags(ByRef index As Int64) As Int32
    End Function
    <DllImportAttribute("Filechck.dll", EntryPoint:="ValidateDLL")> _
    Private Shared Function ValidateDLL(ByRef CustomerNumber As Int64, ByRef ProductNumber As Int64, ByRef ParmValue As Int64) As Int32
    End Function
    <DllImportAttribute("Filechck.dll", EntryPoint:="ViewExpirationDate")> _
    Private Shared Function ViewExpirationDate(ByRef Month As Int64, ByRef day As Int64, ByRef year As Int64) As Int32
    End Function

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is used only through its
    ''' static functions.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' index is a ByVal copy, so anything the native call writes back through its ByRef parameter
    ''' reaches only the local and never the caller.
    ''' </summary>
    Public Shared Function CheckTheFlag(ByVal index As Int64) As Integer
        Return CheckFlags(index)
    End Function
    ''' <summary>
    ''' Element 0 holds the status word, element 1 a message, element 2 expiry or demo display text,
    ''' and element 3 either SHOW NAG or empty.
    ''' </summary>
    Public Shared Function CheckAuthorization() As ArrayList
        'wrapper for check license
        'I needed to do this to convert the byref parameters to an array list
        'if you need to verify more expiration dates add them to the array list

        Dim dt1 As DateTime
        Dim ParmValue As Int64
        Dim ProductNumber As Int64
        Dim ResultArray As New ArrayList(4)
        Dim retval As Integer
        Dim NumSecsDiff As Double
        Dim CustomerNumber As Int64
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim mnth As Int64
        Dim dayy As Int64
        Dim yr As Int64


        ParmValue = CType(0, Int64)
        NumSecsDiff = CType(0, Double)
        CustomerNumber = CType(326, Int64)
        ProductNumber = CType(581, Int64)

        a = 317
        b = 669
        c = 400

        ' The ArrayList indexer throws if the index is at or beyond Count, and setting Capacity
        ' does not raise Count. So four empty strings are added before any later ResultArray(n)
        ' assignment.
        ResultArray.Capacity = 4
        ResultArray.Add("")
        ResultArray.Add("")
        ResultArray.Add("")
        ResultArray.Add("")

        If CustomerNumber <> 0 And ProductNumber <> 0 Then

            ' a is a nonzero Integer, so it converts to True and turns on the offset scheme. With
            ' a = 0, NumSecsDiff stays 0 and raw return values are compared directly.
            If a Then
                dt1 = Now
                ' The seed is the current tick count reduced below Integer.MaxValue, so CInt
                ' cannot overflow. The value passed is between 50 and 499.
                ParmValue = (New Random(CInt(dt1.Ticks Mod Integer.MaxValue))).Next(50, 500)
                ' The offset is 317 plus (ParmValue × 669) mod 400. For example, ParmValue 100
                ' gives 66900 mod 400 = 100, so NumSecsDiff = 417.
                NumSecsDiff = a + ((ParmValue * b) Mod c)
            Else
                NumSecsDiff = 0
            End If

            Try
                retval = ValidateDLL(CustomerNumber, ProductNumber, ParmValue)
            Catch ex As DllNotFoundException
                ResultArray(0) = CPROT_RETURN_FALSE
                ResultArray(1) = "Authorization component not found."
                Return ResultArray
            Catch ex As Exception
                ResultArray(0) = CPROT_RETURN_FALSE
                ResultArray(1) = "Unknown error [" & ex.Message & "]"
                Return ResultArray
            End Try

            ' The offset is removed from the raw return. A raw 417 in the example above becomes 0,
            ' which fails below as CPROT_NEVER_AUTHORIZED.
            retval = CInt(retval - NumSecsDiff)

            If retval = CPROT_NEVER_AUTHORIZED Then
                ResultArray(0) = CPROT_RETURN_FALSE
                ResultArray(1) = "One of the support DLLs in this folder is for a different product. Run setup again."
                Return ResultArray
            End If

        End If

        If a Then

            dt1 = Now
            ' A fresh random value and offset are drawn for CheckLicense, so the ValidateDLL
            ' offset is not reused.
            ParmValue = (New Random(CInt(dt1.Ticks Mod Integer.MaxValue))).Next(50, 500)
            NumSecsDiff = a + ((ParmValue * b) Mod c)
        Else
            NumSecsDiff = 0
        End If
        Try
            ' ParmValue is passed by reference. The branches below only match if the call replaces
            ' it with a license type code, since the random value alone is 50 to 499.
            retval = CheckLicense(ParmValue)
        Catch ex As DllNotFoundException
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Authorization component not found."
            Return ResultArray
        Catch ex As Exception
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Unknown error [" & ex.Message & "]"
            Return ResultArray
        End Try
        ' This is tested on the raw return, before the offset is subtracted.
        If retval = -99 Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Required DLLs are missing"
            Return ResultArray
        End If
        If a Then
            ' Example: with offset 417, a raw 10417 becomes 10000 (CPROT_PRODUCT_AUTHORIZED), and
            ' a raw 422 becomes 5 remaining demo days.
            retval = CInt(retval - NumSecsDiff)
        End If


        ' Branch order matters. Each branch tests retval together with the license type, and the
        ' first match returns.
        If (retval = CPROT_PRODUCT_AUTHORIZED) And (ParmValue = CPROT_UNLIMITED_USAGE Or ParmValue = CPROT_LEASE_USES_LIMITED) Then
            ResultArray(0) = CPROT_RETURN_TRUE
            ResultArray(1) = ""
            Return ResultArray
        ElseIf (retval = CPROT_PRODUCT_AUTHORIZED) And (ParmValue = CPROT_LEASE_PERIOD_LIMITED Or ParmValue = CPROT_AUTHORIZED_USES_LIMITED) Then
            ' The three locals are filled by reference and joined with backslashes into element 2.
            ViewExpirationDate(yr, mnth, dayy) 'this gets the date the lease/license expires
            ResultArray(1) = "Licensed"
            ResultArray(2) = "License Expires " & yr.ToString & "\" & mnth.ToString & "\" & dayy.ToString
            ResultArray(0) = CPROT_RETURN_TRUE
            Return ResultArray
        ElseIf (retval = CPROT_PRODUCT_AUTHORIZED) And ParmValue = CPROT_LIMITED_NETWORK_LICENSES Then
            ResultArray(0) = CPROT_RETURN_TRUE
            ResultArray(1) = ""
            Return ResultArray
        ElseIf (retval >= CPROT_OK And retval <= 100) And ParmValue = CPROT_DEMO_DAYS_LIMITED Then
            If retval = CPROT_OK Then
                ResultArray(1) = "This program is running in Evaluation mode. This is your last day of evaluation."
                ResultArray(2) = "DEMO " & "0 Days Remaining"
                ResultArray(3) = CPROT_RETURN_SHOW_NAG
            Else
                ResultArray(1) = "This program is running in Evaluation mode. You have " & retval.ToString & " days left."
                ResultArray(2) = "DEMO " & retval.ToString & " Days Remaining"
                ResultArray(3) = CPROT_RETURN_SHOW_NAG
            End If
            ResultArray(0) = CPROT_RETURN_TRUE
            Return ResultArray
        ElseIf (retval >= CPROT_OK And retval <= 100) And ParmValue = CPROT_DEMO_USES_LIMITED Then
            If retval = CPROT_OK Then
                ResultArray(1) = "This program is running in Evaluation mode. This is your last evaluation trial."
            Else
                ResultArray(1) = "This program is running in Evaluation mode. You have " & retval.ToString & " evaluation trials left."
            End If

            ResultArray(0) = CPROT_RETURN_TRUE
            Return ResultArray
        ElseIf (retval >= CPROT_OK And retval <= 100) And ParmValue = CPROT_DEMO_USES_DAYS_LIMITED Then
            If retval = CPROT_OK Then
                ResultArray(1) = "This program is running in Evaluation mode. This is your last day of evaluation."
            Else
                ResultArray(1) = "This program is running in Evaluation mode. You have " & retval.ToString & " evaluation days left."
            End If

            ResultArray(0) = CPROT_RETURN_TRUE

            Return ResultArray
        ElseIf retval < CPROT_OK And ParmValue = CPROT_DEMO_USES_DAYS_LIMITED Then
            If retval = CPROT_LEASE_EXPIRED Then
                ResultArray(1) = "Your evaluations are over."

            Else
                ResultArray(1) = "The evaluation period has expired."
            End If
            ResultArray(0) = CPROT_RETURN_FALSE
            Return ResultArray
        ElseIf (retval >= CPROT_OK And retval <= 48) And (ParmValue = CPROT_LEASE_PERIOD_LIMITED Or ParmValue = CPROT_LEASE_USES_LIMITED) Then

            ' These locals are passed in a different order than at the earlier ViewExpirationDate
            ' call, and element 2 is formatted from them as written.
            ViewExpirationDate(dayy, mnth, yr)
            If (retval = CPROT_OK) Then
                ResultArray(1) = "This is the last day of your license period."

                ResultArray(2) = dayy.ToString & " " & mnth.ToString & ", " & yr.ToString
                ResultArray(3) = CPROT_RETURN_SHOW_NAG
            Else
                ResultArray(1) = "This program's licence period is about to expire. You have " & retval.ToString & " days left in this license period."
                ResultArray(2) = dayy.ToString & " " & mnth.ToString & ", " & yr.ToString
                ResultArray(3) = CPROT_RETURN_SHOW_NAG
            End If

            ResultArray(0) = CPROT_RETURN_TRUE

            Return ResultArray
        ElseIf (retval = CPROT_PRODUCT_NOT_AUTHORIZED) And ParmValue = CPROT_NOT_AUTHORIZED Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "This program must be unlocked to use."
            Return ResultArray
        ElseIf retval = CPROT_DEMO_EXPIRED And ParmValue = CPROT_DEMO_DAYS_EXPIRED Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "The evaluation period has expired."

            Return ResultArray

        ElseIf retval = CPROT_EVAL_USES_EXPIRED And ParmValue = CPROT_DEMO_USES_EXPIRED Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "There are no more evaluation uses."

            Return ResultArray

        ElseIf retval = CPROT_LEASE_EXPIRED And ParmValue = CPROT_LEASE_PERIOD_EXPIRED Then
            ' An expired lease returns LEASE EXPIRED instead of FAIL and still sets the nag flag,
            ' so callers can treat it separately from a hard failure.
            ResultArray(0) = CPROT_RETURN_LEASE_EXPIRED
            ResultArray(1) = "The lease period has expired."
            ResultArray(3) = CPROT_RETURN_SHOW_NAG
            Return ResultArray

        ElseIf retval = CPROT_USES_EXHAUSED And ParmValue = CPROT_AUTHORIZED_USES_EXPIRED Then
            ResultArray(0) = CPROT_RETURN_FALSE

            ResultArray(1) = "All uses have been exhausted."
            Return ResultArray

        ElseIf retval = CPROT_LEASE_EXPIRED Then
            ResultArray(0) = CPROT_RETURN_LEASE_EXPIRED
            ResultArray(1) = "The lease period has expired." & retval.ToString & " " & ParmValue.ToString
            ResultArray(3) = CPROT_RETURN_SHOW_NAG
            Return ResultArray

        ElseIf retval = CPROT_WINDOWS_API_FAILURE_1 Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Windows API failure."
            Return ResultArray

        ElseIf retval = CPROT_WINDOWS_API_FAILURE_2 Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Windows API failure - 2."
            Return ResultArray

        ElseIf retval = CPROT_SERVICE_INSTALL_FAILED Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Unable to install Windows Service."
            Return ResultArray

        ElseIf retval = CPROT_SERVICE_FAILURE Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Windows Service failure."
            Return ResultArray

        End If
        ' Storage and concurrency errors are checked whatever the license type, and each returns
        ' FAIL with a fixed message.
        If retval = CPROT_HARDDRIVE_READ_FAILURE Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Unable to read from hard drive."
            Return ResultArray
        ElseIf retval = CPROT_HARDDRIVE_WRITE_FAILURE Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Unable to write to hard drive."
            Return ResultArray
        ElseIf retval = CPROT_NO_ROOM_FOR_ENTRY Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "License access failure 1."
            Return ResultArray
        ElseIf retval = CPROT_FIND_ENTRY_FAILURE Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "License access failure 2."
            Return ResultArray
        ElseIf retval = CPROT_CONCURRENT_USERS_EXCEEDED Then
            ResultArray(0) = CPROT_RETURN_FALSE
            ResultArray(1) = "Maximum number of concurrent users exceeded."
            Return ResultArray

        End If
        ' Any status not matched so far, such as an unlisted negative code or a count outside the
        ' windows above, is reported as an expired lease with a nag. Authorization with an
        ' unlisted license type still succeeds with an empty message.
        If Not retval = CPROT_PRODUCT_AUTHORIZED Then
            ResultArray(0) = CPROT_RETURN_LEASE_EXPIRED
            ResultArray(1) = "The lease period has expired. Unauthorized." & retval.ToString & " " & ParmValue.ToString
            ResultArray(3) = CPROT_RETURN_SHOW_NAG
            Return ResultArray
        Else

            ResultArray(0) = CPROT_RETURN_TRUE
            ResultArray(1) = ""
            Return ResultArray
        End If

    End Function

End Class
