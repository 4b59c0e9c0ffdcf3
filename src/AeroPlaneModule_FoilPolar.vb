' Keeps aerofoil polar tables, one per reference Reynolds number, and estimates Cl, Cd and Cm for
' any Reynolds number and angle of attack from them. Each lookup picks the two tables whose
' reference values bracket Re, interpolates linearly inside each table, then blends the two
' results with a model linear in 1/sqrt(Re). Calc derives per-table zero-lift values and extremes
' from the same tables. Polars and comparisons go to and from XML files through file dialogs and
' XmlSerializer. A background picture type stores its placement and carries its bitmap in the XML
' as bytes.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Imports System.Xml.Serialization
Imports System.Xml

Partial Public Module AeroPlaneModule

    Partial Public Class MyFoilPolar


        ''' <summary>
        ''' For each table, finds the first row whose Cl is positive and interpolates Alpha and Cm
        ''' at Cl = 0 from that row and the one before. Example: Cl -0.1 at Alpha -3 and 0.1 at -1
        ''' gives k = 0.5 and Alpha0 = -2. If no row after the first has positive Cl, Alpha0 and Cm0
        ''' keep their previous values.
        ''' </summary>
        Public Sub Calc()

            Dim i, j As Integer
            Dim k As Single
            Dim dt As DataTable

            For i = 0 To ReynoldsCount
                dt = Data(i)

                For j = 1 To dt.Rows.Count - 1
                    If dt.Rows(j)("Cl") > 0 Then
                        k = (0 - dt.Rows(j - 1)("Cl")) / (dt.Rows(j)("Cl") - dt.Rows(j - 1)("Cl"))
                        Alpha0(i) = dt.Rows(j - 1)("Alpha") + k * (dt.Rows(j)("Alpha") - dt.Rows(j - 1)("Alpha"))
                        Cm0(i) = dt.Rows(j - 1)("Cm") + k * (dt.Rows(j)("Cm") - dt.Rows(j - 1)("Cm"))
                        Exit For
                    End If
                Next
                ' The extremes are those of the whole table. A table not computed yet is empty and
                ' leaves them unchanged.
                If dt.Rows.Count > 0 Then
                    CdMin(i) = dt.Compute("Min(Cd)", "")
                    ClMax(i) = dt.Compute("Max(Cl)", "")
                End If
            Next
        End Sub
        ''' <summary>
        ''' Interpolates Cd for a given Cl, not Alpha: within each bracketing table Cd is linear in
        ''' Cl, and across Re it follows Cd0 + Cdxx/sqrt(Re). Returns 1 when either table has fewer
        ''' than 10 rows.
        ''' </summary>
        Public Function Cd(ByVal Re As Single, ByVal Cl As Single) As Single

            Dim Cd0, ClMax0, Cdxx, ClMaxxx As Single
            Dim Cd1d, Cd2d, Cd1u, Cd2u As Single
            Dim Cdd, Cdu As Single
            Dim Cl1d, Cl2d, Cl1u, Cl2u, ClTmp As Single
            Dim ClMaxRe, ClMaxd, ClMaxu, Re1, Re2 As Single
            Dim imax, i As Integer
            Dim idxD, idxU, Re1i As Integer

            ' ReRef must hold seven ascending values. The lower index ends in 0..ReynoldsCount - 1,
            ' so the pair Re1i, Re1i + 1 always exists; Re below ReRef(0) uses pair 0 and Re above
            ' ReRef(ReynoldsCount) uses pair ReynoldsCount - 1.
            imax = ReynoldsCount - 1
            For i = 0 To imax
                ' The test is strict, so an Re equal to ReRef(i + 1) moves on to the next pair.
                ' Example: Re between ReRef(2) and ReRef(3) stops at i = 2.
                If Re < ReRef(i + 1) Or i = imax Then
                    Re1i = i
                    Exit For
                End If
            Next

            Re1 = ReRef(Re1i)
            Re2 = ReRef(Re1i + 1)

            ' Ten rows is the threshold for a usable table. It also ensures each segment search
            ' below has at least two rows to work with.
            If Data(Re1i).Rows.Count < 10 Or Data(Re1i + 1).Rows.Count < 10 Then Cd = 1 : Exit Function
            ClMaxd = Data(Re1i).Compute("Max(Cl)", "")
            ClMaxu = Data(Re1i + 1).Compute("Max(Cl)", "")

            ' The search stops at the first segment whose upper row reaches Cl, at the row holding
            ' the table's largest Cl, or at the last segment. The search therefore never continues
            ' past the peak onto rows where Cl falls again. A Cl beyond the chosen segment is
            ' extrapolated from it.
            imax = Data(Re1i).Rows.Count - 2
            For i = 0 To imax
                ' DataTable matches column names without regard to case, so "CL" and "Cl" reach
                ' the same column.
                ClTmp = Data(Re1i).Rows(i + 1)("CL")
                If (Cl <= ClTmp Or ClTmp >= ClMaxd Or i = imax) Then
                    idxD = i
                    Exit For
                End If
            Next

            imax = Data(Re1i + 1).Rows.Count - 2
            For i = 0 To imax
                ClTmp = Data(Re1i + 1).Rows(i + 1)("CL")
                If (Cl <= ClTmp Or ClTmp >= ClMaxu Or i = imax) Then
                    idxU = i
                    Exit For
                End If
            Next


            Cl1d = Data(Re1i).Rows(idxD)("CL")
            Cl2d = Data(Re1i).Rows(idxD + 1)("CL")

            Cd1d = Data(Re1i).Rows(idxD)("CD")
            Cd2d = Data(Re1i).Rows(idxD + 1)("CD")

            Cl1u = Data(Re1i + 1).Rows(idxU)("CL")
            Cl2u = Data(Re1i + 1).Rows(idxU + 1)("CL")

            Cd1u = Data(Re1i + 1).Rows(idxU)("CD")
            Cd2u = Data(Re1i + 1).Rows(idxU + 1)("CD")

            Cdd = Cd1d + (Cd2d - Cd1d) / (Cl2d - Cl1d) * (Cl - Cl1d)
            Cdu = Cd1u + (Cd2u - Cd1u) / (Cl2u - Cl1u) * (Cl - Cl1u)

            ' Solves Cd = Cd0 + Cdxx/sqrt(Re) through (Re1, Cdd) and (Re2, Cdu). Example: Re1 =
            ' 100000, Re2 = 400000, Cdd = 0.012 and Cdu = 0.008 give Cdxx ≈ 2.53 and Cd0 ≈ 0.004.
            ' At Re = 200000 this yields Cd ≈ 0.0097.
            Cdxx = (Cdu - Cdd) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            Cd0 = Cdd - Cdxx / (Re1 ^ 0.5)

            ' The same fit is applied to the two tables' largest Cl, giving a stall limit for the
            ' requested Re.
            ClMaxxx = (ClMaxu - ClMaxd) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            ClMax0 = ClMaxd - ClMaxxx / (Re1 ^ 0.5)

            ' The fitted formula also serves Re below ReRef(0), where it extrapolates.
            If Re < ReRef(ReynoldsCount) Then
                Cd = Cd0 + Cdxx / (Re ^ 0.5)
                ClMaxRe = ClMax0 + ClMaxxx / (Re ^ 0.5)

            Else
                ' Above the highest reference Re, the upper table's Cd is scaled by
                ' (ReRef(ReynoldsCount)/Re)^0.2. Twice that Re gives a factor of about 0.87.
                Cd = Cdu * (ReRef(ReynoldsCount) / Re) ^ 0.2
                ClMaxRe = ClMaxu
            End If
            ' Past the interpolated maximum lift, Cd is multiplied by 1 + (Cl/ClMaxRe)^2. Cl 10 %
            ' above the maximum multiplies Cd by 2.21.
            If Cl > ClMaxRe Then
                Cd = Cd * (1 + (Cl / ClMaxRe) ^ 2)
            End If

            ' Below the lowest reference Re the pair is tables 0 and 1. Cd is kept from dropping
            ' below the value from table 1.
            If Re < ReRef(0) Then
                If Cd < Cdu Then Cd = Cdu
            End If
        End Function
        ''' <summary>
        ''' Works like Cd but is indexed by Alpha, with each table's search capped at its largest
        ''' Alpha. Above the highest reference Re the upper table's Cl is used unscaled. Returns 0
        ''' when either table has fewer than 10 rows.
        ''' </summary>
        Public Function Cl(ByVal Re As Single, ByVal Alpha As Single) As Single

            Dim Cl0, Clxx, Alpha1u, Alpha2u, Alpha1d, Alpha2d As Single
            Dim Re1, Re2, AlphaTmp, AlphaMaxd, AlphaMaxu As Single
            Dim Cl1d, Cl2d, Cl1u, Cl2u, Cld, Clu As Single
            Dim imax, i As Integer
            Dim idxD, idxU, Re1i As Integer

            imax = ReynoldsCount - 1
            For i = 0 To imax
                If Re < ReRef(i + 1) Or i = imax Then
                    Re1i = i
                    Exit For
                End If
            Next

            Re1 = ReRef(Re1i)
            Re2 = ReRef(Re1i + 1)

            If Data(Re1i).Rows.Count < 10 Or Data(Re1i + 1).Rows.Count < 10 Then Cl = 0 : Exit Function
            AlphaMaxd = Data(Re1i).Compute("Max(Alpha)", "")
            AlphaMaxu = Data(Re1i + 1).Compute("Max(Alpha)", "")

            imax = Data(Re1i).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i).Rows(i + 1)("Alpha")
                ' The segment ends at the first row reaching Alpha, at the row with the largest
                ' Alpha, or at the last segment.
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxd Or i = imax) Then
                    idxD = i
                    Exit For
                End If
            Next

            imax = Data(Re1i + 1).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i + 1).Rows(i + 1)("Alpha")
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxu Or i = imax) Then
                    idxU = i
                    Exit For
                End If
            Next

            Alpha1d = Data(Re1i).Rows(idxD)("Alpha")
            Alpha2d = Data(Re1i).Rows(idxD + 1)("Alpha")

            Cl1d = Data(Re1i).Rows(idxD)("CL")
            Cl2d = Data(Re1i).Rows(idxD + 1)("CL")

            Alpha1u = Data(Re1i + 1).Rows(idxU)("Alpha")
            Alpha2u = Data(Re1i + 1).Rows(idxU + 1)("Alpha")

            Cl1u = Data(Re1i + 1).Rows(idxU)("CL")
            Cl2u = Data(Re1i + 1).Rows(idxU + 1)("CL")

            Cld = Cl1d + (Cl2d - Cl1d) / (Alpha2d - Alpha1d) * (Alpha - Alpha1d)
            Clu = Cl1u + (Cl2u - Cl1u) / (Alpha2u - Alpha1u) * (Alpha - Alpha1u)

            ' Fits Cl = Cl0 + Clxx/sqrt(Re) through the two per-table values, as in Cd.
            Clxx = (Clu - Cld) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            Cl0 = Cld - Clxx / (Re1 ^ 0.5)

            If Re < ReRef(ReynoldsCount) Then
                Cl = Cl0 + Clxx / (Re ^ 0.5)
            Else
                Cl = Clu
            End If

            ' Below ReRef(0), if the upper table's Cl at its segment end is positive and the
            ' extrapolated Cl fell below half of the lower table's Cl1d, Cl is set to half of
            ' Cl1d.
            If Re < ReRef(0) Then
                If Cl2u > 0 And Cl < Cl1d / 2 Then Cl = 0.5 * Cl1d
            End If
        End Function
        ''' <summary>
        ''' Follows the same Alpha-indexed scheme as Cl. Below ReRef(0) it returns the lowest
        ''' table's own value instead of extrapolating.
        ''' </summary>
        Public Function Cm(ByVal Re As Single, ByVal Alpha As Single) As Single

            Dim Cm0, Cmxx, Alpha1u, Alpha2u, Alpha1d, Alpha2d As Single
            Dim Re1, Re2, AlphaTmp, AlphaMaxd, AlphaMaxu As Single
            Dim Cm1d, Cm2d, Cm1u, Cm2u, Cmd, Cmu As Single
            Dim imax, i As Integer
            Dim idxD, idxU, Re1i As Integer

            imax = ReynoldsCount - 1
            For i = 0 To imax
                If Re < ReRef(i + 1) Or i = imax Then
                    Re1i = i
                    Exit For
                End If
            Next

            Re1 = ReRef(Re1i)
            Re2 = ReRef(Re1i + 1)

            If Data(Re1i).Rows.Count < 10 Or Data(Re1i + 1).Rows.Count < 10 Then Cm = 0 : Exit Function
            AlphaMaxd = Data(Re1i).Compute("Max(Alpha)", "")
            AlphaMaxu = Data(Re1i + 1).Compute("Max(Alpha)", "")

            imax = Data(Re1i).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i).Rows(i + 1)("Alpha")
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxd Or i = imax) Then
                    idxD = i
                    Exit For
                End If
            Next

            imax = Data(Re1i + 1).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i + 1).Rows(i + 1)("Alpha")
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxu Or i = imax) Then
                    idxU = i
                    Exit For
                End If
            Next

            Alpha1d = Data(Re1i).Rows(idxD)("Alpha")
            Alpha2d = Data(Re1i).Rows(idxD + 1)("Alpha")

            Cm1d = Data(Re1i).Rows(idxD)("Cm")
            Cm2d = Data(Re1i).Rows(idxD + 1)("Cm")

            Alpha1u = Data(Re1i + 1).Rows(idxU)("Alpha")
            Alpha2u = Data(Re1i + 1).Rows(idxU + 1)("Alpha")

            Cm1u = Data(Re1i + 1).Rows(idxU)("Cm")
            Cm2u = Data(Re1i + 1).Rows(idxU + 1)("Cm")

            Cmd = Cm1d + (Cm2d - Cm1d) / (Alpha2d - Alpha1d) * (Alpha - Alpha1d)
            Cmu = Cm1u + (Cm2u - Cm1u) / (Alpha2u - Alpha1u) * (Alpha - Alpha1u)

            Cmxx = (Cmu - Cmd) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            Cm0 = Cmd - Cmxx / (Re1 ^ 0.5)

            If Re < ReRef(ReynoldsCount) Then
                Cm = Cm0 + Cmxx / (Re ^ 0.5)
            Else
                Cm = Cmu
            End If

            If Re < ReRef(0) Then
                Cm = Cmd
            End If
        End Function
        ''' <summary>
        ''' Computes Cl, Cd, Cm and maxCl in one pass, sharing one Alpha segment per table. Here Cd
        ''' is interpolated against Alpha, whereas the Cd function interpolates against Cl. With a
        ''' short table, maxCl is left as the caller passed it.
        ''' </summary>
        Public Sub ClCdCm(ByVal Re As Single, ByVal Alpha As Single, ByRef Cl As Single, ByRef Cd As Single, ByRef Cm As Single, ByRef maxCl As Single)

            Dim Cd0, Cl0, maxCl0, Cm0 As Single
            Dim Alpha1d, Alpha2d, Alpha1u, Alpha2u As Single
            Dim Cdxx, Clxx, maxClxx, Cmxx As Single
            Dim Cd1d, Cd2d, Cd1u, Cd2u As Single
            Dim Cdd, Cdu As Single
            Dim Cl1d, Cl2d, Cl1u, Cl2u As Single
            Dim Cld, Clu As Single
            Dim Cm1d, Cm2d, Cm1u, Cm2u As Single
            Dim Cmd, Cmu As Single
            Dim AlphaTmp, ReTmp As Single
            Dim imax, i As Integer
            Dim idxD, idxU, Re1i As Integer
            Dim AlphaMaxd, AlphaMaxu, maxCld, maxClu, Re1, Re2 As Single

            imax = ReynoldsCount - 1
            For i = 0 To imax
                ReTmp = ReRef(i + 1)
                ' Uses <=, so an Re equal to a reference value takes the lower pair. At that end
                ' point the blend gives the same table value either way.
                If Re <= ReTmp Or i = imax Then
                    Re1i = i
                    Exit For
                End If
            Next
            If Data(Re1i).Rows.Count < 10 Or Data(Re1i + 1).Rows.Count < 10 Then
                Cl = 0
                Cd = 1
                Cm = 0
                Exit Sub
            End If
            Re1 = ReRef(Re1i)
            Re2 = ReRef(Re1i + 1)

            AlphaMaxd = Data(Re1i).Compute("Max(Alpha)", "")
            AlphaMaxu = Data(Re1i + 1).Compute("Max(Alpha)", "")

            maxCld = Data(Re1i).Compute("Max(CL)", "")
            maxClu = Data(Re1i + 1).Compute("Max(CL)", "")

            imax = Data(Re1i).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i).Rows(i + 1)("Alpha")
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxd Or i = imax) Then
                    idxD = i
                    Exit For
                End If
            Next

            imax = Data(Re1i + 1).Rows.Count - 2
            For i = 0 To imax
                AlphaTmp = Data(Re1i + 1).Rows(i + 1)("Alpha")
                If (Alpha <= AlphaTmp Or AlphaTmp >= AlphaMaxu Or i = imax) Then
                    idxU = i
                    Exit For
                End If
            Next

            Alpha1d = Data(Re1i).Rows(idxD)("Alpha")
            Alpha2d = Data(Re1i).Rows(idxD + 1)("Alpha")

            Alpha1u = Data(Re1i + 1).Rows(idxU)("Alpha")
            Alpha2u = Data(Re1i + 1).Rows(idxU + 1)("Alpha")

            Cl1d = Data(Re1i).Rows(idxD)("CL")
            Cl2d = Data(Re1i).Rows(idxD + 1)("CL")

            Cl1u = Data(Re1i + 1).Rows(idxU)("CL")
            Cl2u = Data(Re1i + 1).Rows(idxU + 1)("CL")

            Cd1d = Data(Re1i).Rows(idxD)("CD")
            Cd2d = Data(Re1i).Rows(idxD + 1)("CD")

            Cd1u = Data(Re1i + 1).Rows(idxU)("CD")
            Cd2u = Data(Re1i + 1).Rows(idxU + 1)("CD")

            Cm1d = Data(Re1i).Rows(idxD)("Cm")
            Cm2d = Data(Re1i).Rows(idxD + 1)("Cm")

            Cm1u = Data(Re1i + 1).Rows(idxU)("Cm")
            Cm2u = Data(Re1i + 1).Rows(idxU + 1)("Cm")

            Cld = Cl1d + (Cl2d - Cl1d) / (Alpha2d - Alpha1d) * (Alpha - Alpha1d)
            Clu = Cl1u + (Cl2u - Cl1u) / (Alpha2u - Alpha1u) * (Alpha - Alpha1u)

            Cdd = Cd1d + (Cd2d - Cd1d) / (Alpha2d - Alpha1d) * (Alpha - Alpha1d)
            Cdu = Cd1u + (Cd2u - Cd1u) / (Alpha2u - Alpha1u) * (Alpha - Alpha1u)

            Cmd = Cm1d + (Cm2d - Cm1d) / (Alpha2d - Alpha1d) * (Alpha - Alpha1d)
            Cmu = Cm1u + (Cm2u - Cm1u) / (Alpha2u - Alpha1u) * (Alpha - Alpha1u)

            Clxx = (Clu - Cld) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            ' Exponentiation binds tighter than division, so this equals Cld - Clxx / (Re1 ^ 0.5).
            Cl0 = Cld - Clxx / Re1 ^ 0.5

            Cdxx = (Cdu - Cdd) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            Cd0 = Cdd - Cdxx / Re1 ^ 0.5

            Cmxx = (Cmu - Cmd) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            Cm0 = Cmd - Cmxx / Re1 ^ 0.5

            maxClxx = (maxClu - maxCld) / (1 / (Re2 ^ 0.5) - 1 / (Re1 ^ 0.5))
            maxCl0 = maxCld - maxClxx / Re1 ^ 0.5

            If Re < ReRef(ReynoldsCount) Then
                Cl = Cl0 + Clxx / (Re ^ 0.5)
                Cd = Cd0 + Cdxx / (Re ^ 0.5)
                Cm = Cm0 + Cmxx / (Re ^ 0.5)
                maxCl = maxCl0 + maxClxx / (Re ^ 0.5)
            Else
                Cl = Clu
                ' Twice the highest reference Re scales the upper table's Cd by about 0.87.
                Cd = Cdu * (ReRef(ReynoldsCount) / Re) ^ 0.2
                Cm = Cmu
                maxCl = maxClu
            End If

            If Cl > maxCl Then
                Cd = Cd * (1 + (Cl / maxCl) ^ 2)
            End If

            ' Applies the low-Re rules of Cl, Cd and Cm together. This includes the Cd clamp to
            ' the upper table's value.
            If Re < ReRef(0) Then
                If Cl2u > 0 And Cl < Cl1d / 2 Then Cl = 0.5 * Cl1d
                If Cd < Cdu Then Cd = Cdu
                Cm = Cmd
            End If
        End Sub

        ''' <summary>
        ''' Returns the deserialized polar, or Nothing if the dialog is cancelled or reading fails.
        ''' A failure also shows the localized error message.
        ''' </summary>
        Public Shared Function Load() As MyFoilPolar

            Dim DialogOpen As New OpenFileDialog

            DialogOpen.InitialDirectory = DirMyPolars

            DialogOpen.Filter = "Polar Files (*.xml)|*.xml"
            DialogOpen.RestoreDirectory = True

            If DialogOpen.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Serializer As New XmlSerializer(GetType(MyFoilPolar))
                    Using Reader As XmlReader = XmlReader.Create(DialogOpen.FileName)
                        ' Returning inside Using still disposes the reader before the value leaves
                        ' the function.
                        Return Serializer.Deserialize(Reader)
                    End Using
                Catch
                    MsgBox(txt_FileReadError(Common.LangIndex))
                End Try
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Offers the foil's name as the file name. The chosen file name, without extension,
        ''' becomes Name before serializing, so the XML carries it. Name stays changed even if
        ''' writing then fails.
        ''' </summary>
        Public Sub Save()

            Dim DialogSave As New SaveFileDialog

            DialogSave.InitialDirectory = DirMyPolars

            DialogSave.Filter = "Polar Files (*.xml)|*.xml"
            DialogSave.FileName = Foil.Name + ".xml"
            DialogSave.RestoreDirectory = True

            If DialogSave.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Name = System.IO.Path.GetFileNameWithoutExtension(DialogSave.FileName)
                    Dim Serializer As New XmlSerializer(GetType(MyFoilPolar))
                    Using writer As XmlWriter = XmlWriter.Create(DialogSave.FileName)
                        Serializer.Serialize(writer, Me) 'write the XML using XMLWriter
                    End Using
                Catch
                    MsgBox(txt_FileWriteError(Common.LangIndex))
                End Try
            End If
        End Sub
        Public Function Clone() As MyFoilPolar
            ' MemberwiseClone is shallow, so arrays and tables held in fields are shared with the
            ' original, not copied.
            Return DirectCast(Me.MemberwiseClone, MyFoilPolar)
        End Function
    End Class


    ''' <summary>
    ''' Groups PolarCount + 1 polars with a user note and option flags. The flags cover each
    ''' reference Re plus three interpolated-Re entries with their values. A VB array declared with
    ''' bound N holds N + 1 elements.
    ''' </summary>
    Public Class MyPolarComparison
        Public Polars(PolarCount) As MyFoilPolar
        Public UserNote As String
        Public ckb_ReRef(ReynoldsCount) As Boolean
        Public ckb_ReInterpol(2) As Boolean
        Public txb_ReInterpol(2) As Single

        ''' <summary>
        ''' Fills every polar slot, so a new comparison has no Nothing entries. XmlSerializer also
        ''' needs this parameterless constructor.
        ''' </summary>
        Public Sub New()

            Dim i As Integer

            For i = 0 To PolarCount
                Polars(i) = New MyFoilPolar
            Next
        End Sub
        ''' <summary>
        ''' Follows the same pattern as the polar loader, using the comparison folder and type.
        ''' </summary>
        Public Shared Function Load() As MyPolarComparison

            Dim DialogOpen As New OpenFileDialog

            DialogOpen.InitialDirectory = DirMyPolarsComps

            DialogOpen.Filter = "Polar Comparison Files (*.xml)|*.xml"
            DialogOpen.RestoreDirectory = True

            If DialogOpen.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Serializer As New XmlSerializer(GetType(MyPolarComparison))
                    Using Reader As XmlReader = XmlReader.Create(DialogOpen.FileName)
                        Return Serializer.Deserialize(Reader)
                    End Using
                Catch
                    MsgBox(txt_FileReadError(Common.LangIndex))
                End Try
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Unlike the polar save, this proposes no default file name and changes no name.
        ''' </summary>
        Public Sub Save()

            Dim DialogSave As New SaveFileDialog

            DialogSave.InitialDirectory = DirMyPolarsComps

            DialogSave.Filter = "Polar Comparison Files (*.xml)|*.xml"
            DialogSave.RestoreDirectory = True

            If DialogSave.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Try
                    Dim Serializer As New XmlSerializer(GetType(MyPolarComparison))
                    Using writer As XmlWriter = XmlWriter.Create(DialogSave.FileName)
                        Serializer.Serialize(writer, Me) 'write the XML using XMLWriter
                    End Using
                Catch
                    MsgBox(txt_FileWriteError(Common.LangIndex))
                End Try
            End If
        End Sub

        Public Function Clone() As MyPolarComparison
            ' The copy shares the Polars array and the polar objects in it, so edits through one
            ' are seen through the other.
            Return DirectCast(Me.MemberwiseClone, MyPolarComparison)
        End Function

    End Class




    ''' <summary>
    ''' Holds a background picture's offset, rotation and scale; the scale defaults to 1. The Bitmap
    ''' is excluded from XML and travels instead as the "bmp" element through PictureByteArray,
    ''' which XmlSerializer writes as base64.
    ''' </summary>
    Public Class MyBackPic
        Public imgDecX As Integer
        Public imgDecY As Integer
        Public imgRot As Single
        Public imgScale As Single = 1
        <System.Xml.Serialization.XmlIgnore()> Public Property bmp As Bitmap
        <System.Xml.Serialization.XmlElement("bmp")> Public Property PictureByteArray() As Byte()
            Get
                If bmp IsNot Nothing Then
                    ' The type converter for Bitmap encodes the image into a byte array.
                    Dim converter As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(bmp.GetType())
                    Return DirectCast(converter.ConvertTo(bmp, GetType(Byte())), Byte())
                Else
                    Return Nothing
                End If
            End Get
            Set(value As Byte())
                If value IsNot Nothing Then
                    ' A Bitmap built from a stream needs that stream open for the bitmap's
                    ' lifetime, so the MemoryStream is not disposed here.
                    bmp = New Bitmap(New System.IO.MemoryStream(value))
                Else
                    bmp = Nothing
                End If
            End Set
        End Property

    End Class
End Module
