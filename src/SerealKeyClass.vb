''' <summary>
''' Works out the program's license state from serial keys kept in the per-user Visual Basic
''' settings store, for two categories with different key formats. LoadLicenseState tries the
''' AstroNote2 key through ParseSereal first, then the FlatAidePro key through ParseFAPSereal. It
''' writes Category, SerealID, ExpireDate and Condition into shared fields that Authorized and
''' IsAdmin read later, so it must run before those are used. Each format stores the expiry as a
''' Modified Julian Day twice, plus an ID, each shifted by draws from a seeded xorshift generator.
''' Parsing reseeds the generator the same way, subtracts the same draws, and accepts a key only
''' when both decoded days agree.
''' </summary>
Public Class SerealKeyClass
    Public Shared Category As eCategory
    Private Shared FAPSerealNumber As String = ""
    ''' <summary>
    ''' Starts as Invalid, so Authorized reports Invalid until LoadLicenseState accepts a key.
    ''' </summary>
    Private Shared Condition As eLicenseCondition = eLicenseCondition.Invalid
    Public Shared SerealID As Integer = 0
    Public Shared ExpireDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' The array has one element with value 0, so a decoded ID of 0 is marked Denied.
    ''' </summary>
    Private Shared deniedList(0) As Integer

    Private Sub New()
    End Sub

    ''' <summary>
    ''' 保存されたシリアルキー（AstroNote2用、なければFlatAidePro用）を読み込み、ライセンス状態を設定する
    ''' </summary>
    Public Shared Sub LoadLicenseState()
        Dim id As Integer
        Dim expire As DateTime
        ' The AstroNote2 key wins when both keys parse. CStr is needed because
        ' LoadAstroNote2SerealKey has no declared return type and returns Object.
        If ParseSereal(eCategory.AstroNote2, CStr(LoadAstroNote2SerealKey()), id, expire) Then
            Category = eCategory.AstroNote2
        ElseIf ParseFAPSereal(LoadFAPSerealKey(), id, expire) Then
            Category = eCategory.FlatAidePRO
        Else
            Condition = eLicenseCondition.Invalid
            SerealID = 0
            ExpireDate = DateTime.MinValue
            Return
        End If
        SerealID = id
        ExpireDate = expire
        ' Expiry is not checked here; Authorized applies it each time it is read.
        Condition = If(deniedList.Contains(id), eLicenseCondition.Denied, eLicenseCondition.Valid)
    End Sub

    Public Shared Function IsAdmin() As Boolean
        ' Both sides are Boolean, so the non-short-circuit And gives the same result as AndAlso.
        ' Admin means a valid key with ID 1, whatever its expiry.
        Return Condition = eLicenseCondition.Valid And SerealID = 1
    End Function

    Public Shared ReadOnly Property Authorized() As eLicenseCondition
        Get
            ' The comparison uses less-than against today, so a key still counts as valid on its
            ' expiry date itself. Denied and Invalid are returned unchanged.
            If Condition = eLicenseCondition.Valid AndAlso ExpireDate < DateTime.Today Then
                Return eLicenseCondition.OverExpireDate
            Else
                Return Condition
            End If
        End Get
    End Property

    Public Shared Function GenerateFAPSereal(ID As Integer, ExpireDate As DateTime) As String
        Dim rand As New XorshiftRandom

        Dim saveID As Integer = ID

        ' The first seed depends on the ID, and ID Mod 19 draws are thrown away (ID 25 skips 6).
        ' ParseFAPSereal repeats this once it has recovered the ID.
        rand.seed(356987553 + saveID, 362436069, 521288629, 88675123)
        For n As Integer = 1 To saveID Mod 19
            rand.randint(0, 1)
        Next

        Dim p1 As Integer = DateToMJD(ExpireDate) + rand.randint(0, 900000)
        Dim p2 As Integer = DateToMJD(ExpireDate) + rand.randint(0, 900000)
        Dim key As String = p1.ToString("D6") & p2.ToString("D6")
        ' The second seed comes from key characters 1 to 7, which lie inside the two date fields,
        ' so the parser can rebuild it before it knows the ID.
        Dim seedID As Integer = Integer.Parse(key.Substring(1, 7))
        rand.seed(356987553 + seedID, 362436069, 521288629, 88675123)

        Dim p3 = saveID + rand.randint(0, 5000)
        key &= p3.ToString("D4")

        Return key.Substring(0, 4) & "-" & key.Substring(4, 4) & "-" & key.Substring(8, 4) & "-" & key.Substring(12, 4)
    End Function

    Public Shared Function ParseFAPSereal(Sereal As String, ByRef ID As Integer, ByRef ExpireDate As DateTime) As Boolean
        Try
            Dim key As String = Sereal.Replace("-", "")
            Dim seedID As Integer
            Dim rand As New XorshiftRandom()
            seedID = Integer.Parse(key.Substring(1, 7))
            rand.seed(356987553 + seedID, 362436069, 521288629, 88675123)

            ' The last four digits minus the first draw under the second seed give back the ID,
            ' which then reseeds the generator for the two date offsets.
            Dim saveid As Integer = Integer.Parse(key.Substring(12, 4)) - rand.randint(0, 5000)

            rand.seed(356987553 + saveid, 362436069, 521288629, 88675123)
            Dim tpid = saveid Mod 19
            For n As Integer = 1 To tpid
                rand.randint(0, 1)
            Next
            Dim p1, p2, r As Integer
            p1 = Integer.Parse(key.Substring(0, 6))
            r = rand.randint(0, 900000)
            p1 -= r
            p2 = Integer.Parse(key.Substring(6, 6))
            r = rand.randint(0, 900000)
            p2 -= r

            ' The two date fields decode to the same day only when every draw matches the
            ' generator's, so an edited key fails here. ID and ExpireDate are written only after
            ' this check passes.
            If p1 <> p2 Then
                Return False
            End If
            ExpireDate = MJDToDate(p1)
            ID = saveid

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    Public Shared Function GenerateSereal(Categoly As Integer, ID As Integer, ExpireDate As DateTime) As String
        Dim rand As New XorshiftRandom
        rand.seed(387420499, 473939123, 601103837, 88675301)
        Dim f As Integer = rand.randint(0, 20000) - 10000
        ' For example, category 2 with ID 15 gives 20015, which is then shifted by the fixed
        ' offset f drawn from the fixed seed.
        Dim CatID As Integer = Categoly * 10000 + ID
        CatID += f
        rand.seed(387420499 + CatID, 473939123, 601103837, 88675301)
        Dim p1 As Integer = DateToMJD(ExpireDate) + rand.randint(0, 40000) - 20000
        Dim p2 As Integer = DateToMJD(ExpireDate) + rand.randint(0, 40000) - 20000
        Dim key As String = String.Format("{0:D5}{1:D5}{2:D5}", p1, p2, CatID)
        Dim n = rand.randint(0, 14)
        ' The sixteenth digit copies the digit at draw position n; ParseSereal compares the two.
        key &= key.Substring(n, 1)

        Return key.Substring(0, 4) & "-" & key.Substring(4, 4) & "-" & key.Substring(8, 4) & "-" & key.Substring(12, 4)
    End Function

    Public Shared Function ParseSereal(Category As Integer, Sereal As String, ByRef ID As Integer, ByRef ExpireDate As DateTime) As Boolean
        Dim rand As New XorshiftRandom
        Sereal = Sereal.Replace("-", "")
        If Sereal.Length <> 16 Then
            Return False
        End If
        If Text.RegularExpressions.Regex.IsMatch(Sereal, "^\d+$") = False Then
            Return False
        End If
        rand.seed(387420499, 473939123, 601103837, 88675301)
        Dim f As Integer = rand.randint(0, 20000) - 10000

        Dim catid As Integer = Integer.Parse(Sereal.Substring(10, 5))
        rand.seed(387420499 + catid, 473939123, 601103837, 88675301)
        Dim cid As Integer = catid - f
        ' The category is the ten-thousands part of the unshifted value, and ID is the remainder,
        ' so IDs above 9999 cannot round-trip.
        If cid \ 10000 <> Category Then
            Return False
        End If
        ' ID is written before the check-digit and date tests, so callers must ignore it when the
        ' function returns False.
        ID = cid Mod 10000

        ' The draws must come in the same order as in GenerateSereal (r1, r2, n), or the offsets
        ' will not cancel.
        Dim r1 As Integer = rand.randint(0, 40000) - 20000
        Dim r2 As Integer = rand.randint(0, 40000) - 20000
        Dim n = rand.randint(0, 14)
        If Sereal.Substring(n, 1) <> Sereal.Substring(15, 1) Then
            Return False
        End If
        Dim p2 As Integer = Integer.Parse(Sereal.Substring(5, 5)) - r2
        Dim p1 As Integer = Integer.Parse(Sereal.Substring(0, 5)) - r1

        If p1 <> p2 Then
            Return False
        End If
        ExpireDate = MJDToDate(p1)
        Return True
    End Function


    Public Shared Function LoadFAPSerealKey() As String
        Try
            ' GetSetting returns the empty default when the value does not exist; any exception
            ' also gives an empty string.
            Return GetSetting("FlatAidePro", "Config", "Sereal", "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Sub SaveFAPSerealNumber(FAPSerealKey As String)
        Try
            SaveSetting("FlatAidePro", "Config", "Sereal", FAPSerealKey)
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function LoadAstroNote2SerealKey()
        Try
            Return GetSetting("AstroNote2", "Config", "Sereal", "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Sub SaveAstroNote2SerealKey(AstroNoteSerealKey As String)
        Try
            ' Write failures are swallowed, so the caller gets no sign that the key was not
            ' stored.
            SaveSetting("AstroNote2", "Config", "Sereal", AstroNoteSerealKey)
        Catch ex As Exception
        End Try
    End Sub


    Private Shared Function DateToMJD(y As Integer, m As Integer, d As Integer) As Integer
        If m = 1 Or m = 2 Then
            y -= 1
            m += 12
        End If
        ' January and February count as months 13 and 14 of the previous year. For 2000-01-01:
        ' 730134 + 4 - 19 + 336 + 1 - 678912 = 51544.
        Return Math.Floor(365.25 * y) + (y \ 400) - (y \ 100) + Math.Floor(30.59 * (m - 2)) + d - 678912
    End Function

    Private Shared Function DateToMJD(dt As DateTime) As Integer
        Dim yr As Integer = dt.Year
        Dim mn As Integer = dt.Month
        Dim dy As Integer = dt.Day
        If mn = 1 Or mn = 2 Then
            yr -= 1
            mn += 12
        End If
        Return Math.Floor(365.25 * yr) + (yr \ 400) - (yr \ 100) + Math.Floor(30.59 * (mn - 2)) + dy - 678912
    End Function


    ''' <summary>
    ''' This is the inverse of DateToMJD. For 51544, y = 99 and m = 14; m of 14 or 15 means January
    ''' or February of the next year, so the result is 2000-01-01.
    ''' </summary>
    Private Shared Function MJDToDate(mjd As Integer) As DateTime
        Dim y As Integer = Math.Floor((mjd - 15078.2) / 365.25)
        Dim m As Integer = Math.Floor((mjd - 14956.1 - Math.Floor(y * 365.25)) / 30.6001)
        Dim d As Integer = mjd - 14956 - Math.Floor(y * 365.25) - Math.Floor(m * 30.6001)
        Dim k As Integer
        If m = 14 Or m = 15 Then
            k = 1
        Else
            k = 0
        End If
        y += k + 1900
        m = m - 1 - k * 12
        Return New DateTime(y, m, d)
    End Function

    ''' <summary>
    ''' A four-word xorshift generator; its output depends only on the last seed and the number of
    ''' draws since then.
    ''' </summary>
    Private Class XorshiftRandom
        Private x As Integer = 356987553
        Private y As Integer = 362436069
        Private z As Integer = 521288629
        Private w As Integer = 88675123
        Public Sub New()

        End Sub

        Public Function seed(sx As Integer, sy As Integer, sz As Integer, sw As Integer) As Integer
            x = sx
            y = sy
            z = sz
            w = sw
            ' No caller shown uses this return value.
            Return If(x + y + z + w <= 0, 1, 0)
        End Function

        Public Function randint(a As Integer, b As Integer) As Integer
            Dim t As Integer
            t = x Xor (x << 11)
            x = y
            y = z
            z = w
            w = (w Xor (w >> 19)) Xor (t Xor (t >> 8))
            ' The result is (a + w) Mod b, so the second argument acts as the modulus and the
            ' first is added before it is taken.
            Return (a + w) Mod b
        End Function
    End Class


End Class
