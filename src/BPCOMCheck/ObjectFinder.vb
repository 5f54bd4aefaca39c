' Creates objects from type names in the running assembly, qualifying bare names with the assembly
' name cut before ".biz". Failures are logged and turned into Nothing.
Namespace BPCOMCheck
Public Class ObjectFinder
    '   -> Fehlerdesignation: BEFBI3-FN_v2

#Region "CreateObjectInstance"
    Public Shared Function CreateObjectInstance(ByVal objectName As String) As Object
        Try
            Dim AppName As String

            ' Only names without a dot are prefixed. Assembly "App.biz.Core" with "MainForm" gives
            ' "App.MainForm", while "Other.MainForm" is used as given.
            If objectName.LastIndexOf(".") = -1 Then
                'Getting just the first entry of the assembly name or taking the first part of the namespace
                AppName = Reflection.Assembly.GetExecutingAssembly.GetName.Name

                If InStr(AppName, ".biz") > 0 Then
                    AppName = Left((AppName), InStr(AppName, ".biz") - 1)
                End If
                objectName = AppName & "." & objectName
            End If
            If Not IsNothing(Protokoll) Then
                Protokoll.WriteEntry("CreateObject: ObjectName: " & objectName, 10)
            End If

            ' Assembly.CreateInstance also returns Nothing when no such type exists.
            CreateObjectInstance = Reflection.Assembly.GetExecutingAssembly.CreateInstance(objectName)

        Catch ex As Exception
            If Not IsNothing(Protokoll) Then
                Protokoll.WriteEntry("Ein Fehler ist aufgetreten bei 'CreateObjectInctance: " & ex.Message & vbNewLine, 999)
            End If
            CreateObjectInstance = Nothing
        End Try

    End Function
#End Region

#Region "CreateForm"
    Public Shared Function CreateForm(ByVal formName As String) As Form
        ' The cast is outside any Try, so a non-Form object raises InvalidCastException here,
        ' while Nothing passes through.
        CreateForm = CType(CreateObjectInstance(formName), Form)
    End Function

#End Region


End Class
End Namespace
