' Empties the class's per-instance collections in one call by running Clear on each field in a
' fixed order inside a single Try block. Clear leaves each object in place with no entries, so
' later code keeps using the same instances.
Option Explicit On

Partial Public Class clsGIT

#Region "Member Variables"

#End Region '  Member Variables

#Region "Public Procedures"

    ''' <summary>
    ''' Takes no arguments and creates no objects, so each field must already hold an object before
    ''' this is called.
    ''' </summary>
    Public Sub ClearHashtables()
        Try


            ' The fields are cleared one after another in the listed order. If any call throws, as
            ' it would on a field that is Nothing, the empty Catch below swallows the error. The
            ' fields after that point keep their entries, and the caller gets no sign that the
            ' pass stopped.
            _DMFed.Clear()
            _CP_Intake.Clear()
            _SP_Intake.Clear()
            _CHO_Intake.Clear()
            _Forage_Intake.Clear()
            _Conc_Intake.Clear()
            _NDF_Intake.Clear()
            _ADF_Intake.Clear()
            _peNDF_Intake.Clear()
            _ForageNDF_Intake.Clear()
            _ForageADF_Intake.Clear()
            _NDIP_Intake.Clear()
            _ADIP_Intake.Clear()
            _EE_Intake.Clear()
            _Ash_Intake.Clear()
            ' _Fat_kd, _IntTFA and the groups below are emptied in the same pass as the intake
            ' fields, so one call resets all of them together.
            _Fat_kd.Clear()
            _Lignin_Intake.Clear()
            _Lactic_Intake.Clear()
            _SilAcid_Intake.Clear()
            _OtherOAs_Intake.Clear()
            _Sugar_Intake.Clear()
            _Starch_Intake.Clear()
            _SolFiber_Intake.Clear()
            _LCFA_Intake.Clear()
            _CHO_A1_Intake.Clear()
            _CHO_A2_Intake.Clear()
            _CHO_A3_Intake.Clear()
            _CHO_A4_Intake.Clear()
            _CHO_B1_Intake.Clear()
            _CHO_B2_Intake.Clear()
            _CHO_B3_Intake.Clear()
            _CHO_C_Intake.Clear()
            _Prot_A_Intake.Clear()
            _Prot_B1_Intake.Clear()
            _Prot_B2_Intake.Clear()
            _Prot_B3_Intake.Clear()
            _Prot_C_Intake.Clear()
            _C12_0_Intake.Clear()
            _C14_0_Intake.Clear()
            _C16_0_Intake.Clear()
            _C16_1_Intake.Clear()
            _C18_0_Intake.Clear()
            _C18_1_Trans_Intake.Clear()
            _C18_1_Cis_Intake.Clear()
            _C18_2_Intake.Clear()
            _C18_3_Intake.Clear()
            _OtherLipid_Intake.Clear()
            _IntTFA.Clear()
            _Glycerol_Intake.Clear()
            _Pigment_Intake.Clear()
            _uNDF_Intake.Clear()

            _Lig.Clear()

            _NDFICP.Clear()
            _IADICP.Clear()
            _KDcp.Clear()
            _NDFn.Clear()

            _TDN_1X.Clear()

            _RUP.Clear()
            _MP.Clear()

            _Ca.Clear()
            _P.Clear()
            _Mg.Clear()
            _K.Clear()
            _S.Clear()
            _Na.Clear()
            _Cl.Clear()
            _Fe.Clear()
            _Zn.Clear()
            _Cu.Clear()
            _Mn.Clear()
            _Se.Clear()
            _Co.Clear()
            _I.Clear()

            ' These are the last fields cleared, so reaching the end of the Try means every listed
            ' field is empty.
            _VitA.Clear()
            _VitD.Clear()
            _VitE.Clear()

        Catch ex As Exception
        End Try
    End Sub

#End Region ' Public Procedures

End Class
