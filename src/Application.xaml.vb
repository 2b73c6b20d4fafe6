' Exposes a description of the running assembly, built anew from the executing assembly each time
' Info is read.
Partial Public Class Application

    Friend ReadOnly Property Info() As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        <DebuggerHidden()>
        Get
            Dim ca As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(ca)
        End Get
    End Property
End Class
