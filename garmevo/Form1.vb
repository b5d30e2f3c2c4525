Imports System.Security
Imports System.Security.Policy
Imports System.Security.Permissions
Imports System.IO

''' <summary>
''' Sets up machine-level .NET code access security policy for the application. Main finds the
''' caspol tool under the Windows folder and, if it is there, runs it hidden to add a FullTrust
''' group for all code. snkSecuritySet edits the policy in-process instead. It installs an
''' unrestricted named permission set, adds a code group keyed to this assembly's strong-name public
''' key under a free name, and saves the policy. The two helper functions scan only the root group's
''' direct children.
''' </summary>
Public Class Form1

    Private Shared perSetName As String = "cytaTecERP Security Set"
    Private Shared interNetGroupName As String = "cytaTecERP_Zone"
    Private Shared urlMember As String = ""

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Sub Main(ByVal arg() As String)
        Dim caspolPath As String
        Dim tempPaths() As String
        Dim windowsPath As String
        ' Splitting C:\Windows\system32 gives C:, Windows and system32, and joining the first two
        ' gives C:\Windows, so the system folder must sit two levels below the drive root.
        tempPaths = Environment.SystemDirectory.Split("\"c)
        windowsPath = tempPaths(0) & "\" & tempPaths(1) '윈도우즈가 설치된 위치를 위도우 용량을 사용하는 하드 디스크로 설정한다.
        caspolPath = windowsPath & "\Microsoft.NET\Framework\v2.0.50727\caspol.exe"
        ' The tool runs only if it exists, and the call waits up to 10000 ms in a hidden window.
        If System.IO.File.Exists(caspolPath) = True Then
            Shell(windowsPath & "\Microsoft.NET\Framework\v2.0.50727\caspol /q -machine -addgroup 1 -allcode FullTrust -name LANROREX_ALL", AppWinStyle.Hide, True, 10000)
        End If
    End Sub

    Private Shared Sub snkSecuritySet()
        Dim oPolicyLevel As PolicyLevel

        ' Only the level labeled Machine is edited and saved.
        Dim policyEnumerator As System.Collections.IEnumerator = SecurityManager.PolicyHierarchy()
        Do While policyEnumerator.MoveNext()
            oPolicyLevel = CType(policyEnumerator.Current, PolicyLevel)
            If oPolicyLevel.Label = "Machine" Then '로컬 보안 정책을 지정한다.
                Dim notHas As Integer
                Dim ePermissionSet As NamedPermissionSet
                Dim zonePermissionSet As NamedPermissionSet = New NamedPermissionSet(perSetName, PermissionState.Unrestricted)
                zonePermissionSet.Description = "cytaTecERP 보안 Zone 입니다. 해당 보안 Public Key를 가진 어셈블리만이 로컬 자원에 액세스 할 수 있습니다."
                notHas = 0
                ' A set with the same name is replaced in place, and otherwise notHas stays 0 and
                ' the set is added, so reruns don't duplicate it.
                For Each ePermissionSet In oPolicyLevel.NamedPermissionSets
                    If ePermissionSet.Name.ToString = perSetName Then
                        oPolicyLevel.ChangeNamedPermissionSet(perSetName, zonePermissionSet)
                        notHas = notHas + 1
                        Exit For
                    End If
                Next

                If notHas = 0 Then
                    oPolicyLevel.AddNamedPermissionSet(zonePermissionSet)
                End If

                Dim policyStatement As PolicyStatement = New PolicyStatement(zonePermissionSet)

                Dim snk As StrongNamePublicKeyBlob
                Dim keyBytes() As Byte
                keyBytes = System.Reflection.Assembly.GetExecutingAssembly.GetName().GetPublicKey()
                snk = New StrongNamePublicKeyBlob(keyBytes)

                ' Passing Nothing for name and version makes any assembly signed with this key
                ' match.
                Dim policyCssm As StrongNameMembershipCondition = New System.Security.Policy.StrongNameMembershipCondition(snk, Nothing, Nothing)

                Dim up As Object = New UnionCodeGroup(policyCssm, policyStatement)
                Dim codeGroupName As String = interNetGroupName
                If chileCodeGroupUrl(oPolicyLevel.RootCodeGroup, urlMember) = True Then
                    Dim j As Integer = 0
                    ' With cytaTecERP_Zone and cytaTecERP_Zone_000 both taken, the loop tries _000
                    ' and then _001, and stops at cytaTecERP_Zone_001.
                    Do While childCodeGroupName(oPolicyLevel.RootCodeGroup, codeGroupName) = False

                        codeGroupName = interNetGroupName & "_" & j.ToString("000")
                        j = j + 1
                    Loop
                    up.Name = codeGroupName
                    oPolicyLevel.RootCodeGroup.AddChild(up)
                End If

                ' Without this save the policy edits last only in memory.
                SecurityManager.SavePolicy()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Returns False when a child's condition text matches the URL, and any exception also ends in
    ''' True.
    ''' </summary>
    Private Shared Function chileCodeGroupUrl(ByVal childGroup As CodeGroup, ByVal tempUrlMember As String) As Boolean
        Try
            Dim ichilds As CodeGroup
            For Each ichilds In childGroup.Children
                If ichilds.MembershipCondition.ToString = "URL - " & tempUrlMember Then
                    Return False
                End If
            Next
        Catch
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns True when no child has the name, which ends the caller's loop, and exceptions also
    ''' give True.
    ''' </summary>
    Private Shared Function childCodeGroupName(ByVal childGroup As CodeGroup, ByVal tempInterNetGroupName As String) As Boolean
        Try
            Dim ichilds As CodeGroup
            For Each ichilds In childGroup.Children
                If ichilds.Name = tempInterNetGroupName Then
                    Return False
                End If
            Next
        Catch
        End Try
        Return True
    End Function
End Class
