Namespace Global.OBTERELCommon

    Public Module CheckFields

        ''' <summary>
        ''' Looks at slots 1 to 7 of FieldName and returns "" when no field name is used twice, else
        ''' one "-- " line per repeated field.
        ''' </summary>
        Public Function DupFieldCk(ByVal FieldName() As String) As String
            Dim sResult As String = ""
            Dim iCntr, iCntr2 As Integer

            For iCntr = 1 To 7
                For iCntr2 = 1 To iCntr - 1
                    If FieldName(iCntr) <> "" And FieldName(iCntr) = FieldName(iCntr2) Then
                        If InStr(sResult, """" & FieldName(iCntr) & """") = 0 Then
                            sResult = sResult & IIf(sResult = "", "", vbCr) & "-- The field """ & FieldName(iCntr) & """ is used more than once"
                        End If
                        Exit For
                    End If
                Next iCntr2
            Next iCntr

            DupFieldCk = sResult
        End Function

    End Module

End Namespace
