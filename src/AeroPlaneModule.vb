' Holds the program-wide state for an aerofoil and aircraft tool: bilingual message tables, folder
' paths under the program directory, unit conversion tables, a settings class persisted as XML in
' the program folder, and the foil and polar data classes. MyAppConfig reads and writes the shared
' init instance, and SetDefault fills view and unit defaults when either operation fails. MyFoil
' loads coordinates from a .dat file or from vector files through CNCToolsRead, normalises them,
' then ExtractDimensions derives thickness, camber and trailing-edge gap from the points.
' WriteFoil and WriteFoilDXF write the points back out, and MyFoilPolar prepares one result table
' per reference Reynolds number.
Imports System.Xml.Serialization

Partial Public Module AeroPlaneModule

    Public Const ApplicationTitle As String = "BrilaRa"
    ''' <summary>
    ''' Message arrays hold the English text at index 0 and the French text at index 1; callers pick
    ''' one with LangIndex, as in txt_FileReadError(LangIndex).
    ''' </summary>
    Public txt_FileReadError() As String = {"Unable to read file", "Lecture fichier impossible"}
    Public txt_FileWriteError() As String = {"Unable to write file", "Ecriture fichier impossible"}
    Private txt_NotEnoughtPoint() As String = {"Not enougth points", "Nombre de points insuffisant"}
    Private txt_TemplateFileError() As String = {"File template not found", "Fichier gabarit non trouvé"}

    Friend txt_WrongLicence() As String = {"Your licence seems to have a problem, please contact the BrineDor Tools team",
                                           "Votre licence présente un problème, merci de contacter BrineDor Tools"}
    Friend txt_NoLicence() As String = {"Trial version." & vbCrLf & vbCrLf & "To disable this message and activate file saving, you can order a licence on www.brinedortools.example",
                                        "Version d'évaluation." & vbCrLf & vbCrLf & "Pour désactiver ce message et pouvoir enregistrer vos fichiers, vous pouvez acquérir une licence sur www.brinedortools.example"}
    ''' <summary>
    ''' Every folder below is built on the program's own folder, not on the user profile or the
    ''' current directory, so the Comparisons and Templates paths nest inside their parent folders.
    ''' </summary>
    Public DirMyApp As String = My.Application.Info.DirectoryPath
    Public DirMyDocumentation As String = My.Application.Info.DirectoryPath & "\Documentation"
    Public DirMyExports As String = My.Application.Info.DirectoryPath & "\Exports"
    Public DirMyImages As String = My.Application.Info.DirectoryPath & "\Images"
    Public DirMyFoils As String = My.Application.Info.DirectoryPath & "\Foils"
    Public DirMyPolars As String = My.Application.Info.DirectoryPath & "\FoilsPolars"
    Public DirMyPolarsComps As String = My.Application.Info.DirectoryPath & "\FoilsPolars\Comparisons"
    Public DirMyPlanes As String = My.Application.Info.DirectoryPath & "\Planes"
    Public DirMyPlanePerfs As String = My.Application.Info.DirectoryPath & "\PlanesPerfs"
    Public DirMyPlanePerfsComps As String = My.Application.Info.DirectoryPath & "\PlanesPerfs\Comparisons"
    Public DirMyPlanePerfsCompsTemplate As String = My.Application.Info.DirectoryPath & "\PlanesPerfs\Comparisons\Templates"
    Public Const FinCriteria As Integer = 90

    Public Const ScaleXYstep As Single = 1.1F
    Public Const ViewStep As Single = 100
    Public Const GridStep As Single = 100
    Public Const Grad As Single = 5.0F 'Pas de graduation (mm)
    ''' <summary>
    ''' Parallel tables indexed by unit: Coeff converts a value in newtons to the unit at the same
    ''' index, Round gives its decimal places and NGraph a .NET numeric format string. For example,
    ''' 50 N times 1 / 9.80665 is about 5.10 kgf, shown with 2 decimals.
    ''' </summary>
    Public Structure Force
        Shared ReadOnly Unit() As String = {"N", "daN", "kgf"}
        Shared ReadOnly Coeff() As Single = {1.0, 0.1, 1 / 9.80665}
        Shared ReadOnly Round() As Integer = {1, 2, 2}
        Shared ReadOnly NGraph() As String = {"N0", "N1", "N1"}
    End Structure

    ''' <summary>
    ''' Same layout for speeds given in metres per second: 10 m/s times 3.6 gives 36 km/h, and times
    ''' 1.9438452 gives about 19 kt, both shown without decimals.
    ''' </summary>
    Public Structure Speed
        Shared ReadOnly Unit() As String = {"m/s", "km/h", "kt"}
        Shared ReadOnly Coeff() As Single = {1.0, 3.6, 1.9438452}
        Shared ReadOnly Round() As Integer = {1, 0, 0}
        Shared ReadOnly NGraph() As String = {"N0", "N0", "N0"}
    End Structure

    ''' <summary>
    ''' Settings serialised with XmlSerializer, which writes and reads only public members. The
    ''' Friend coefficient, rounding and format fields are therefore not stored in the file and are
    ''' not restored by Load.
    ''' </summary>
    Public Class MyAppConfig
        Public Const GeminiIniFile As String = "BrilaRaIni.xml"
        Public Language As String
        Public SerialNumber As String
        Public Name As String
        Public Organization As String
        Public Personal As Boolean
        Public Email As String
        Public UnlockKey As String
        Public ShowDisclaimer As Boolean = True

        Public ShowPanels As Boolean
        Public ShowChords As Boolean
        Public DrawFlat As Boolean
        Public BackGradient As Boolean
        Public Transparency As Boolean
        Public DrawText As Boolean = True
        Public SaveFormsPos As Boolean
        Public SaveFormsVis As Boolean
        Public ShowVLM As Boolean
        Public Kuchemann As Boolean = True
        Public Form01SizeLoc As FormSizeLoc
        Public Form02SizeLoc As FormSizeLoc
        Public Form03SizeLoc As FormSizeLoc
        Public Form04SizeLoc As FormSizeLoc
        Public Form05SizeLoc As FormSizeLoc
        Public Form06SizeLoc As FormSizeLoc
        Public Form07SizeLoc As FormSizeLoc
        Public Form08SizeLoc As FormSizeLoc
        Public Form09SizeLoc As FormSizeLoc
        Public Form10SizeLoc As FormSizeLoc
        Public Form11SizeLoc As FormSizeLoc
        Public Form12SizeLoc As FormSizeLoc
        Public Form13SizeLoc As FormSizeLoc
        Public Form14SizeLoc As FormSizeLoc
        Public Form15SizeLoc As FormSizeLoc
        Public Form16SizeLoc As FormSizeLoc

        Public Altitude As Single ' altitude de vol
        Public Temperature As Single
        Public ScaleXY As Single
        Public CenterX As Single
        Public CenterY As Single
        Public PosFrontView As Single
        Public PosLeftView As Single

        ''' <summary>
        ''' Only the unit names are persisted; the matching Coeff, Round and NGraph values sit in
        ''' Friend fields, which SetDefault fills from index 0 of the Force and Speed tables.
        ''' </summary>
        Public ForceUnit As String
        Friend ForceCoeff As Single
        Friend ForceRound As Integer
        Friend ForceNgraph As String
        Public SpeedUnit As String
        Friend SpeedCoeff As Single
        Friend SpeedRound As Integer
        Friend SpeedNgraph As String

        ''' <summary>
        ''' Deserialises into a new instance and assigns it to the module-level init, so the object
        ''' this is called on is not updated on success. On any failure, such as a missing file or
        ''' bad XML, SetDefault runs on this object instead and init keeps its previous value.
        ''' </summary>
        Public Sub Load()
            Dim mySerializer As XmlSerializer
            Try
                mySerializer = New XmlSerializer(GetType(MyAppConfig))
                ' The file is kept in the program's folder, whatever the current directory.
                Using myFileStream As System.Xml.XmlReader = System.Xml.XmlReader.Create(DirMyApp & "\" & GeminiIniFile)
                    init = CType(mySerializer.Deserialize(myFileStream), MyAppConfig)
                End Using
            Catch ex As Exception
                If ShowDisclaimer Then
                End If
                SetDefault()
            End Try

        End Sub
        ''' <summary>
        ''' Writes the shared init, which need not be this instance, to the same file Load reads;
        ''' XmlWriter.Create replaces an existing file. When writing fails, SetDefault resets this
        ''' object's view and unit values.
        ''' </summary>
        Public Sub Save()
            Dim mySerializer As XmlSerializer
            Try
                mySerializer = New XmlSerializer(GetType(MyAppConfig))
                Using myFileStream As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(DirMyApp & "\" & GeminiIniFile)
                    mySerializer.Serialize(myFileStream, init)
                End Using
            Catch ex As Exception
                SetDefault()
            End Try
        End Sub
        ''' <summary>
        ''' Returns True when checkInit completes and False when it throws any exception.
        ''' </summary>
        Public Function IsLoaded() As Boolean
            Try
                checkInit()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Uses the same test as IsLoaded.
        ''' </summary>
        Public Function IsSaved() As Boolean
            Try
                checkInit()
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Resets only the view position, the flight conditions and the units, which go to index 0
        ''' (N and m/s). Flags, identity fields and stored form positions are left as they are.
        ''' </summary>
        Public Sub SetDefault()
            Altitude = 200
            Temperature = 20
            ScaleXY = 0.35
            CenterX = -100
            CenterY = -15
            PosFrontView = 1000
            PosLeftView = 1000
            ForceUnit = Force.Unit(0)
            ForceCoeff = Force.Coeff(0)
            ForceRound = Force.Round(0)
            ForceNgraph = Force.NGraph(0)
            SpeedUnit = Speed.Unit(0)
            SpeedCoeff = Speed.Coeff(0)
            SpeedRound = Speed.Round(0)
            SpeedNgraph = Speed.NGraph(0)
        End Sub
    End Class
    ''' <summary>
    ''' Shared settings instance used across the program. Load replaces it and Save writes it, so
    ''' code holding an older reference will not see a reload.
    ''' </summary>
    Public init As MyAppConfig

    Public str01p As String

    Public ApplicationIU As Boolean = False ' Variable permettant de déterminer si on met à jour l' UI pour ne pas générer de recalcul

    ' Gestion des fichiers non sauvés
    Public PlaneUnsaved As Boolean = False
    Public PerfsUnsaved As Boolean = False
    Public FoilUnsaved As Boolean = False
    Public PolarUnsaved As Boolean = False
    Public PolarCompUnsaved As Boolean = False
    Public PlanePerfsCompUnsaved As Boolean = False

    ''' <summary>
    ''' New MyPlane(1) {} gives two slots, indices 0 and 1, both Nothing until filled.
    ''' </summary>
    Public Planes() As MyPlane = New MyPlane(1) {}

    '========================================== Profils =======================================
    '==========================================================================================

    Public Const Foil_MinPts As Integer = 21
    Public Const Foil_MaxPts As Integer = 160
    Public Const dCldAlpha As Single = 0.10966227

    ''' <summary>
    ''' A foil is held as one run of points, which ExtractDimensions reads as the upper surface from
    ''' the trailing edge forward to the leading edge, then the lower surface back to the trailing
    ''' edge. Pts starts with 301 slots, but LoadFoil resizes it to the points actually read.
    ''' </summary>
    Public Class MyFoil
        Public Name As String               ' Nom du profil
        Public UserNote As String           ' Notes utilisateur
        Public Pts(300) As Point2Ddbl       ' Points du profil
        ''' <summary>
        ''' Holds the last valid index of Pts, not the count. LoadFoil sets it to Pts.Length - 1,
        ''' and the point-count checks compare nbPts + 1 with Foil_MinPts.
        ''' </summary>
        Public nbPts As Integer             ' Nombre de points du profil
        Public nbPtsUp As Integer           ' Nombre de points de l'extrados
        Public nbPtsDn As Integer           ' Nombre de points de l'intrados
        ''' <summary>
        ''' After ExtractDimensions these hold percentages of the normalised x range; for example, a
        ''' thickness of 0.1235 is stored as Ep = 12.35.
        ''' </summary>
        Public Ep As Single                 ' Epaisseur max
        Public EpPos As Single              ' Position relative de l'épaisseur max
        Public Camb As Single               ' Cambrure max
        Public CambPos As Single            ' Position relative de la cambrure max
        Public TEgap As Single              ' Epaisseur du bord de fuite
        Public TEgapPos As Single           ' Position relative de l'épaisseur du bord de fuite
        Public LErad As Single              ' Rayon du bord d'attaque
        Public LEradPos As Single           ' Position relative du rayon du bord d'attaque
        ''' <summary>
        ''' Splits the points at the leading edge, resamples both surfaces with a cubic spline, then
        ''' scans the samples for the largest thickness and the largest mean-line offset. Needs Pts
        ''' and nbPts set beforehand, with the upper surface first.
        ''' </summary>
        Sub ExtractDimensions()
            Dim EpMax As Single
            Dim EpMaxPos As Single
            Dim EpLocal As Double
            Dim CambMaxv As Single
            Dim CambMax As Single
            Dim Moy As Double
            Dim k As Integer

            Dim DownIntx(300) As Double
            Dim DownInty(300) As Double
            Dim UpIntx(300) As Double
            Dim UpInty(300) As Double

            Dim ptOUt() As Double
            Dim nptOut As Integer

            Dim DownOutx() As Double
            Dim DownOuty() As Double

            Dim UpOuty() As Double

            ' Ici on sépare intrados/extrados pour extraire les abscisses
            For k = 0 To nbPts
                'Extrados
                UpIntx(k) = Pts(k).X
                UpInty(k) = Pts(k).Y
                ' The split index k is the first point with X below 0.1 whose next point is not
                ' further forward, that is, where X stops decreasing. That point is kept in both
                ' surfaces.
                If Pts(k).X < 0.1 AndAlso Pts(k + 1).X >= Pts(k).X Then
                    Exit For
                End If
            Next
            ' Copies the lower surface backwards from the last point down to index k, so both
            ' arrays run from the trailing edge to the leading edge and share the leading-edge
            ' point. For example, with nbPts = 60 and k = 30, 31 lower points are copied.
            For i As Integer = 0 To nbPts - k
                'Intrados
                DownIntx(i) = Pts(nbPts - i).X
                DownInty(i) = Pts(nbPts - i).Y
            Next
            ' Trims the work arrays to the points actually copied, so the unused zero entries
            ' beyond them are not passed to the spline.
            ReDim Preserve UpIntx(k)
            ReDim Preserve DownIntx(nbPts - k)
            ReDim Preserve UpInty(k)
            ReDim Preserve DownInty(nbPts - k)
            ' CALCUL DE LA LIGNE DE CAMBRURE
            Dim cs As Interpol.CubicSplineCurve
            ' init, the number of output points can be changed
            nptOut = 1000
            ' Each output array gets nptOut + 1 entries, indices 0 to 1000.
            ReDim ptOUt(nptOut)
            ReDim UpOuty(nptOut)
            ReDim DownOutx(nptOut)
            ReDim DownOuty(nptOut)
            cs = New Interpol.CubicSplineCurve
            ' calculate interpolation (can be called again and again for different x/y data

            cs.InterpolXY(False, UpIntx, UpInty, ptOUt, UpOuty)
            cs.InterpolXY(False, DownIntx, DownInty, DownOutx, DownOuty)
            'Calcul de cambrure pour chaque point x/y d'abscisse identique
            For ig As Integer = 1 To nptOut - 1
                EpLocal = UpOuty(ig) - DownOuty(ig)
                Moy = (UpOuty(ig) + DownOuty(ig)) / 2
                If EpLocal >= EpMax Then
                    EpMax = CSng(EpLocal)
                    EpMaxPos = CSng(ptOUt(ig))
                End If
                If Math.Abs(Moy) >= Math.Abs(CambMaxv) Then
                    CambMaxv = CSng(Moy)
                    CambMax = CSng(ptOUt(ig))
                End If
            Next
            ' A maximum camber found forward of 0.1 in x is discarded: its value becomes zero
            ' while its position is kept.
            If CambMax < 0.1 Then
                CambMaxv = 0
            End If
            'Recherche du nombre de point pour chaque partie du profil
            nbPtsUp = k - 1
            nbPtsDn = nbPts + 1 - nbPtsUp
            'Bord de fuite et Bord d'attaque
            Dim DistTEv As Single
            DistTEv = CSng(Pts(0).Y - Pts(nbPts).Y) ' Ouverture du BF
            ' Each result is scaled to percent and rounded through Decimal: the gap, thickness and
            ' camber to 2 decimals, the positions to 1. An EpMax of 0.12347 gives 12.35, and an
            ' EpMaxPos of 0.2987 gives 29.9.
            TEgap = CSng(Decimal.Round(Convert.ToDecimal(CSng(DistTEv * 100)), 2))
            LErad = 100
            Ep = CSng(Decimal.Round(Convert.ToDecimal(CSng(EpMax * 100)), 2))
            Camb = CSng(Decimal.Round(Convert.ToDecimal(CSng(CambMaxv * 100)), 2))
            EpPos = CSng(Decimal.Round(Convert.ToDecimal(CSng(EpMaxPos * 100)), 1))
            CambPos = CSng(Decimal.Round(Convert.ToDecimal(CSng(CambMax * 100)), 1))
        End Sub

        ''' <summary>
        ''' Loads the foil into this object and returns a summary text on success. It returns an
        ''' empty string when the file does not exist, which includes a cancelled dialog whose
        ''' FileName stays empty, and Nothing after any error or too few points. A given FoilName is
        ''' taken as a path without extension, and .dat is appended.
        ''' </summary>
        Function LoadFoil(ByVal FoilName As String) As String
            Dim str01 As String = ""

            Dim PathName As String ' Chemin d'accès au profil
            Dim ext As String
            If FoilName = "" Then ' Gestion Clic Menu ou Tag
                Dim fd As OpenFileDialog = New OpenFileDialog()
                fd.InitialDirectory = DirMyFoils
                fd.Filter = "Airfoil files|*.dat;*.dxf;*.plt;*.prn;*hpgl;*.eps"
                fd.ShowDialog()
                PathName = fd.FileName
            Else
                PathName = FoilName & ".dat"
            End If
            If System.IO.File.Exists(PathName) Then
                ext = System.IO.Path.GetExtension(PathName).ToLower
                If ext = ".dat" Then
                    Try
                        ' This first count includes the name line and any blank or text lines, so
                        ' it is only a coarse check; the check on parsed points further down is
                        ' the one that decides.
                        Dim nbPoints As Integer = System.IO.File.ReadAllLines(PathName).Length
                        If nbPoints < Foil_MinPts Then
                            MsgBox(txt_NotEnoughtPoint(LangIndex))
                            Return Nothing
                        End If
                        ' Ouverture du fichier en lecture seule
                        Using objReader As New System.IO.StreamReader(PathName)
                            Name = objReader.ReadLine() ' Stockage du nom du profil
                            Dim line As String
                            ' Pts is emptied before parsing, so nbPts is set from the points added
                            ' below and not from a previous foil.
                            ReDim Pts(-1)
                            Dim DataItem() As String
                            Dim Separators() As String

                            Do While objReader.Peek() <> -1
                                line = objReader.ReadLine()
                                ' Tabs and semicolons become spaces and decimal commas become
                                ' dots, so the line "1,0000;0,0013" splits into 1.0000 and 0.0013.
                                ' ReDim Preserve pads a one-token line to two entries, and only
                                ' lines whose first token is numeric are kept, which skips header
                                ' lines.
                                line = line.Replace(ControlChars.Tab, " ")
                                line = line.Replace(";", " ")
                                line = line.Replace(",", ".")
                                Separators = {" "}
                                DataItem = line.Split(Separators, StringSplitOptions.RemoveEmptyEntries)
                                ReDim Preserve DataItem(1)
                                If IsNumeric(DataItem(0)) Then
                                    ' Each coordinate is rounded to four decimals through
                                    ' FormatCoord before being stored.
                                    Add(Pts, New Point2Ddbl(Val(FormatCoord(CSng(DataItem(0)))), Val(FormatCoord(CSng(DataItem(1)))), False))
                                End If
                            Loop
                        End Using
                        nbPts = Pts.Length - 1
                    Catch
                        MsgBox(txt_FileReadError(LangIndex))
                        Return Nothing
                    End Try


                ElseIf (ext = ".dxf" Or ext = ".plt" Or ext = ".prn" Or ext = ".hpgl" Or ext = ".eps") Then ' dxf, hpgl, eps, ps
                    Try
                        Dim Profil(1) As ProfilDATDXF   ' stockage des données du profil
                        Dim Pname As String             ' Nom
                        Dim xmax As Single              ' X maxi
                        Dim xmin As Single              ' X mini
                        Dim ymax As Single              ' Y maxi
                        Dim ymin As Single              ' Y mini
                        ' Read Profil
                        Pname = " No comments"
                        Dim OK As Integer
                        ' A zero from CNCToolsVersion aborts the load without any message.
                        OK = CNCToolsVersion()
                        If OK = 0 Then
                            Return Nothing
                        End If
                        ' CNCToolsRead returns a point count, so nbPts becomes that count minus
                        ' one, the last index.
                        nbPts = CNCToolsRead(Profil, PathName, xmin, xmax, ymax, ymin, Pname) - 1
                        If nbPts + 1 < Foil_MinPts Then
                            MsgBox(txt_NotEnoughtPoint(LangIndex))
                            Return Nothing
                        End If

                        ' The foil is named after the file, not after Pname.
                        Name = System.IO.Path.GetFileNameWithoutExtension(PathName)
                        ReDim Pts(nbPts)
                        For i As Integer = 0 To nbPts
                            ' Both axes are divided by the x extent. X is first offset by xmin, and
                            ' Y by the mean of two end points. For example, an extent of 200 with y
                            ' = 12 and an end mean of 2 gives 0.05.
                            Pts(i).X = (Profil(i).X - xmin) / (xmax - xmin)
                            Pts(i).Y = (Profil(i).Y - ((Profil(0).Y + Profil(nbPts).Y) / 2)) / (xmax - xmin)
                        Next
                    Catch
                        MsgBox(txt_FileReadError(LangIndex))
                        Return Nothing
                    End Try
                End If

                ' This check covers both branches, on the point count as WriteFoil checks it.
                ' ExtractDimensions then needs Pts and nbPts already set.
                If nbPts + 1 < Foil_MinPts Then
                    MsgBox(txt_NotEnoughtPoint(LangIndex))
                    Return Nothing
                End If

                ' Runs only for an existing file that passed every check; the returned text
                ' reports the counts ExtractDimensions has just set.
                ExtractDimensions()
                str01 = "Foil loaded succefully" & ControlChars.Cr & "Upper surface : " & nbPtsUp & " pts" & ControlChars.Cr &
                    "Lower surface : " & nbPtsDn & " pts"
            End If
            Return str01
        End Function
        ''' <summary>
        ''' Writes the points as a name line followed by one "x   y" line per point, both
        ''' coordinates with four decimals. The name "tmp" writes tmp.dat in the program folder
        ''' without a dialog and keeps this foil's Name as the header. Any other name opens a save
        ''' dialog: cancelling writes nothing, and the chosen file name becomes the header.
        ''' </summary>
        Sub WriteFoil(ByVal FoilName As String)
            If Val(nbPts + 1) < Foil_MinPts Then
                MsgBox(txt_NotEnoughtPoint(LangIndex))
                Exit Sub
            End If

            Dim PathName As String ' Chemin d'accès au profil
            Dim i As Integer
                Dim fd As SaveFileDialog = New SaveFileDialog()
            If FoilName = "tmp" Then
                PathName = DirMyApp & "\" & FoilName & ".dat"
                FoilName = Name
            Else ' Gestion Clic Menu ou Tag
                fd.InitialDirectory = DirMyFoils
                fd.Filter = "Airfoil Selig Files (*.dat)|*.dat"
                fd.FileName = FoilName & ".dat"
                fd.ValidateNames = True
                fd.AddExtension = True
                If fd.ShowDialog() = DialogResult.Cancel Then
                    Exit Sub
                End If
                PathName = fd.FileName
                FoilName = System.IO.Path.GetFileNameWithoutExtension(PathName)
            End If

            Dim str As New System.Text.StringBuilder
            str.AppendLine(FoilName)
            ' Writes every entry of Pts, so after LoadFoil this gives nbPts + 1 point lines.
            For i = 0 To Pts.Length - 1
                str.AppendLine(FormatCoord(CSng(Pts(i).X)) & "   " & FormatCoord(CSng(Pts(i).Y)))
            Next
            ' WriteAllText replaces an existing file, and I/O errors are not caught here, so they
            ' reach the caller.
            System.IO.File.WriteAllText(PathName, str.ToString)
        End Sub

        ''' <summary>
        ''' Builds the whole DXF text in memory first, then asks where to save it; cancelling
        ''' discards the text. With WithText, the foil name and a reference line using ld are added
        ''' before the outline, and ld is also passed to the outline polyline.
        ''' </summary>
        Sub WriteFoilDXF(Optional ByVal WithText As Boolean = False)
            If Val(nbPts + 1) < Foil_MinPts Then
                MsgBox(txt_NotEnoughtPoint(LangIndex))
                Exit Sub
            End If
            Dim PathName As String ' Chemin d'accès au profil
            Dim ld As Integer = 100
            Dim i As Integer = 1
            Dim s As New System.Text.StringBuilder

            DxfInit(s)
            If WithText Then
                DxfText(s, 20, 1, 5, 0, 3, Name)
                DxfLine(s, 0, 0, ld, 0, 1, "")
            End If
            DxfPolyline(s, 0, 0, 0, ld, 0, Pts, 7, "CONTINUOUS")
            DxfEnd(s)

            Dim fd As SaveFileDialog = New SaveFileDialog()
            fd.InitialDirectory = DirMyExports
            fd.Filter = "DXF Files (*.dxf)|*.dxf"
            fd.FileName = Name & ".dxf"
            If fd.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            PathName = fd.FileName
            System.IO.File.WriteAllText(PathName, s.ToString)
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies every field but would share the Pts array reference, so the clone
        ''' gets its own copy of the array; replacing slots in the clone's array leaves the original
        ''' unchanged.
        ''' </summary>
        Function Clone() As MyFoil
            Dim tmp As MyFoil = CType(Me.MemberwiseClone(), MyFoil)
            tmp.Name = New String(Me.Name)
            tmp.nbPts = Me.nbPts
            tmp.Pts = CType(Me.Pts.Clone, Point2Ddbl())
            Return tmp
        End Function

    End Class

    ''' <summary>
    ''' Three working foil slots, indices 0 to 2.
    ''' </summary>
    Public foil(2) As MyFoil
    '=============================================================================================
    '===============================Analyse des profils =========================================

    Public Const ReynoldsCount As Integer = 6
    ''' <summary>
    ''' Together with StepAlpha these bound a default sweep: -5 to 10 in steps of 0.5 gives 31
    ''' incidences.
    ''' </summary>
    Public Const MinAlpha As Single = -5 ' Alpha min
    Public Const MaxAlpha As Single = 10 ' Alpha max

    Public Const StepAlpha As Single = 0.5 ' Pas de calcul incidence par défaut
    Public Const ITER As Integer = 80

    Public Const TimeOut As Integer = 10000

    Public Const PolarCount As Integer = 7
    Public Const minRe As Integer = 10000

    Public PolarFoil(1) As MyFoilPolar '0 --> foil "from" de la comparaison, 1 --> foil "with"
    ''' <summary>
    ''' PolarCount is a last index, so Polar has eight slots, 0 to 7.
    ''' </summary>
    Public Polar(PolarCount) As MyFoilPolar ' Table de travail et de consultation des polaires
    Public PolarComp(1) As MyPolarComparison

    Public PlanePerfs(7) As MyPlanePerfs
    Public PlanePerfsComp(1) As MyPlanePerfsComparison

    Partial Public Class MyFoilPolar
        Public Name As String ' Nom du profil
        Public Foil As MyFoil ' Modèle du profil + dimensions
        Public rawPolar As String ' Polaire brute en string
        Public nCrit As Integer
        Public XtrTop As Integer
        Public XtrBot As Integer
        ''' <summary>
        ''' ReynoldsCount is a last index, so each per-Reynolds array has seven entries, one for
        ''' each ReRef value set in New.
        ''' </summary>
        Public Data(ReynoldsCount) As DataTable
        Public ReRef(ReynoldsCount) As Single ' Nbre de Reynold de référence
        Public Alpha0(ReynoldsCount) As Single ' alpha à CL=0
        Public Cm0(ReynoldsCount) As Single
        Public CdMin(ReynoldsCount) As Single ' CD min
        Public ClMax(ReynoldsCount) As Single ' CL max
        ''' <summary>
        ''' Creates one empty table per reference Reynolds number, named with that number as text,
        ''' such as "25000". Each table has the same nine Single columns, so every table can be read
        ''' the same way.
        ''' </summary>
        Public Sub New()
            Me.Name = "No Foil"

            ReRef(0) = 25000
            ReRef(1) = 50000
            ReRef(2) = 100000
            ReRef(3) = 200000
            ReRef(4) = 750000
            ReRef(5) = 1500000
            ReRef(6) = 5000000

            For i As Integer = 0 To ReynoldsCount
                Data(i) = New DataTable
                Data(i).TableName = CStr(ReRef(i))
                Data(i).Columns.Add("Reynolds", GetType(System.Single))
                Data(i).Columns.Add("Alpha", GetType(System.Single))
                Data(i).Columns.Add("CL", GetType(System.Single))
                Data(i).Columns.Add("CD", GetType(System.Single))
                Data(i).Columns.Add("CDp", GetType(System.Single))
                Data(i).Columns.Add("CM", GetType(System.Single))
                Data(i).Columns.Add("Top_Xtr", GetType(System.Single))
                Data(i).Columns.Add("Bot_Xtr", GetType(System.Single))
                Data(i).Columns.Add("ClCd", GetType(System.Single))
            Next

        End Sub

    End Class

    ''' <summary>
    ''' IsLoaded and IsSaved both depend only on this call completing without an exception.
    ''' </summary>
    Public Sub checkInit()
        checkDS()
    End Sub

    ''' <summary>
    ''' Rounds to four decimals and always shows four, so 0.123456 gives 0.1235 and 0.5 gives
    ''' 0.5000; the decimal separator follows the current culture.
    ''' </summary>
    Public Function FormatCoord(ByVal value As Single) As String
        Return Format$(Math.Round(Val(value), 4), "0.0000")
    End Function

    ' Paramètres de réglage
    Public dAlpha As Boolean = True
    Public Const StepL As Integer = 980
    Public Const pStepL As Integer = 25
    ''' <summary>
    ''' Selectable VLM step values; the default VLMStepL_ takes index 2, which is 39.
    ''' </summary>
    Public VLMstepList() As Integer = {19, 27, 39, 55, 69, 97, 139}
    Public VLMStepL_ As Integer = VLMstepList(2)
    Public VLMwing As Integer = 1
    Public PtsMod As Boolean
    Public EpMod As Boolean
    Public EpPosMod As Boolean
    Public CambMod As Boolean
    Public CambPosMod As Boolean
    Public TEgapMod As Boolean
    Public LEradMod As Boolean

    Public MotorSolverStatusOK As Boolean = True
End Module
