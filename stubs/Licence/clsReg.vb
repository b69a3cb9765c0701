' STAND-IN for the two outside licence libraries: clsRegMain.clsReg (the exam program's licence check, frmmain)
' and clsRegistration.RegistrationClass (the activation program's key and pass-file library, frmReg, frmEmail).
' Their binaries are not part of this project. The licence check stays in force: every check here REFUSES
' (returns False), no key is accepted and no pass file is written. Only the members the programs call are here.
Option Strict On

Namespace Global.clsRegMain

    Public Class clsReg

        ''' <summary>Would check the pass file in passFolder for productCode. Stand-in: always False.</summary>
        Public Function IsMainValid(ByVal productCode As String, ByVal passFolder As String, ByVal drive As String) As Boolean
            Console.Error.WriteLine("[stand-in clsRegMain] IsMainValid refused")
            Return False
        End Function

    End Class

End Namespace

Namespace Global.clsRegistration

    Public Class RegistrationClass

        ''' <summary>Would check the pass file in passFolder for productCode. Stand-in: always False.</summary>
        Public Function IsMainValid(ByVal productCode As String, ByVal passFolder As String, ByVal drive As String) As Boolean
            Console.Error.WriteLine("[stand-in clsRegistration] IsMainValid refused")
            Return False
        End Function

        ''' <summary>Would check an activation key for productCode. Stand-in: always False.</summary>
        Public Function IsKeyValid(ByVal key As String, ByVal productCode As String, ByVal drive As String) As Boolean
            Console.Error.WriteLine("[stand-in clsRegistration] IsKeyValid refused")
            Return False
        End Function

        ''' <summary>Would write the pass file into passFolder. Stand-in: writes nothing, returns False.</summary>
        Public Function WritePassFile(ByVal productCode As String, ByVal passFolder As String, ByVal drive As String) As Boolean
            Console.Error.WriteLine("[stand-in clsRegistration] WritePassFile refused, nothing written")
            Return False
        End Function

    End Class

End Namespace
