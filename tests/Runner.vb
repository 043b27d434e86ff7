Imports System.Reflection

''' <summary>
''' A small test runner that works under Mono: every public Sub marked Fact in this assembly runs
''' once; the last line counts what passed and what failed. An argument runs only the tests whose
''' class or name contains it.
''' </summary>
<AttributeUsage(AttributeTargets.Method)>
Public Class FactAttribute
    Inherits Attribute
End Class

Public Class AssertException
    Inherits Exception
    Public Sub New(ByVal sMessage As String)
        MyBase.New(sMessage)
    End Sub
End Class

''' <summary>
''' Each check throws AssertException with a message; the runner counts any exception out of a test
''' as a failure, so these checks only add readable text.
''' </summary>
Public Module Assert
    Public Sub [True](ByVal bValue As Boolean, Optional ByVal sMessage As String = "")
        If Not bValue Then Throw New AssertException("Expected True. " & sMessage)
    End Sub

    Public Sub [False](ByVal bValue As Boolean, Optional ByVal sMessage As String = "")
        If bValue Then Throw New AssertException("Expected False. " & sMessage)
    End Sub

    ''' <summary>
    ''' Object.Equals needs the same boxed type, so Equal(3, 3L) fails and decimal results must be
    ''' compared with D literals such as 130D.
    ''' </summary>
    Public Sub Equal(ByVal oExpected As Object, ByVal oActual As Object)
        If Not Object.Equals(oExpected, oActual) Then
            Throw New AssertException("Expected <" & CStr(oExpected) & "> but was <" & CStr(oActual) & ">")
        End If
    End Sub

    ''' <summary>
    ''' A Nothing text fails the check instead of throwing NullReferenceException.
    ''' </summary>
    Public Sub Contains(ByVal sPart As String, ByVal sText As String)
        If sText Is Nothing OrElse Not sText.Contains(sPart) Then
            Throw New AssertException("<" & sPart & "> not found in <" & sText & ">")
        End If
    End Sub
End Module

Public Module Runner
    Public Function Main(ByVal args() As String) As Integer
        Dim nPassed, nFailed As Integer
        ' GetMethods gives only public methods; each Fact method runs on a new instance of its
        ' type, and the filter matches any substring of Type.Method.
        For Each oType As Type In GetType(Runner).Assembly.GetTypes()
            For Each oMethod As MethodInfo In oType.GetMethods()
                If oMethod.GetCustomAttributes(GetType(FactAttribute), False).Length = 0 Then Continue For
                Dim sName As String = oType.Name & "." & oMethod.Name
                If args.Length > 0 AndAlso Not sName.Contains(args(0)) Then Continue For
                Try
                    ' Invoke wraps what the test throws in TargetInvocationException, so its inner
                    ' exception is the one reported.
                    oMethod.Invoke(Activator.CreateInstance(oType), Nothing)
                    nPassed += 1
                    Console.WriteLine("PASS " & sName)
                Catch ex As TargetInvocationException
                    nFailed += 1
                    Console.WriteLine("FAIL " & sName & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(nPassed & " passed, " & nFailed & " failed")
        ' Exit code 0 needs no failures and at least one pass, so a filter that matches nothing
        ' also gives 1.
        Return If(nFailed = 0 AndAlso nPassed > 0, 0, 1)
    End Function
End Module
