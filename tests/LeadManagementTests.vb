Imports System.Data.Common
Imports System.IO
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>A fresh SQLite database made from the shipped schema, with two users and two leads.</summary>
Public Class FreshDatabase
    ''' <summary>
    ''' Each construction gets its own folder under the temp path, named by a new Guid, so the
    ''' database starts with only the schema and the rows inserted below.
    ''' </summary>
    Public Sub New()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "leadcomm-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' This must be set before the first OpenConnection, since ADO.NET expands a
        ' |DataDirectory| token in a connection string from this AppDomain value.
        AppDomain.CurrentDomain.SetData("DataDirectory", folder)
        Dim helper As New SqlHelper
        Using connection As DbConnection = helper.OpenConnection()
            ' Schema and both INSERTs go as one command, with no parameters or transaction; users
            ' U1 and U2 and leads 1 and 2 are the rows the tests below use.
            helper.CreateCommand(connection, Nothing, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql")) &
                "INSERT INTO USERS VALUES ('U1', 'Asha Nair'), ('U2', 'Ravi Kumar');" &
                "INSERT INTO MKLEAD VALUES (1, 'L0001'), (2, 'L0002');").ExecuteNonQuery()
        End Using
    End Sub
End Class

''' <summary>
''' xUnit builds one FreshDatabase for the whole class, so every test sees the others' rows; each
''' test therefore uses its own hospital codes, which keeps counts and numbers as asserted in any
''' run order.
''' </summary>
Public Class LeadManagementTests
    Implements IClassFixture(Of FreshDatabase)

    Private ReadOnly _bll As New LeadManagementBLL

    ''' <summary>
    ''' Only lead, hospital and remark vary; the codes and user U2 are fixed, and LCC_SLNO stays
    ''' empty because the save does not write it.
    ''' </summary>
    Private Function Communication(ByVal ldcSlno As String, ByVal mhCode As String, ByVal remark As String) As LeadCommunicationDto
        Return New LeadCommunicationDto With {.CPC_CODE = "P2", .LSC_CODE = "S2", .CRC_CODE = "R1", .CTC_CODE = "C1",
            .LCC_REMARK = remark, .FollowUpDt = New DateTime(2026, 12, 20), .EntDate = New DateTime(2026, 12, 15),
            .LDC_SLNO = ldcSlno, .LCC_SLNO = "", .LCC_MHCODE = mhCode, .UserCode = "U2"}
    End Function

    ''' <summary>
    ''' Builds the kind of WHERE text CommSearch takes, with both values inside single quotes in the
    ''' SQL.
    ''' </summary>
    Private Shared Function PageWhere(ByVal mhCode As String, ByVal ldcSlno As String) As String
        Return " MKLEADCommu.LCC_MHCODE ='" & mhCode & "' and MKLEADCommu.LDC_SLNO = '" & ldcSlno & "'"
    End Function

    <Fact>
    Public Sub SavedCommunicationComesBackWithItsDescriptionsUserAndDate()
        ' SaveLeadCommunication returns True whenever it returns at all, so this fails only by an
        ' exception.
        Assert.True(_bll.SaveLeadCommunication(Communication("1", "SAVE", "Asked for a call on Monday")))

        Dim found As DataTable = _bll.CommSearch(PageWhere("SAVE", "1"))

        Assert.Equal(1, found.Rows.Count)
        Dim row As DataRow = found.Rows(0)
        Assert.Equal("15/12/2026", row("LED_DATE"))
        ' The first save for a lead at a hospital gets 1: MAX over no rows is NULL, and
        ' COALESCE(NULL, 0) + 1 is 1.
        Assert.Equal(1, Convert.ToInt32(row("lcc_no")))
        Assert.Equal("Appointment", row("CPC_DESC"))
        Assert.Equal("Interested", row("LSC_DESC"))
        Assert.Equal("Reached", row("CRC_DESC"))
        Assert.Equal("Phone", row("CTC_DESC"))
        Assert.Equal("Ravi Kumar", row("USERNAME"))
        Assert.Equal("L0001", _bll.LeadDetails("1").Rows(0)("LDC_NO"))
    End Sub

    <Fact>
    Public Sub CommunicationsAreNumberedPerLeadAndHospital()
        Assert.Equal(1, _bll.GetFollowUpCnt("1", "NUM1"))
        _bll.SaveLeadCommunication(Communication("1", "NUM1", "first"))
        _bll.SaveLeadCommunication(Communication("1", "NUM1", "second"))
        _bll.SaveLeadCommunication(Communication("2", "NUM1", "other lead"))
        _bll.SaveLeadCommunication(Communication("1", "NUM2", "other hospital"))

        ' Two saves for lead 1 at NUM1 make MAX 2, so the next number is 3; the other-lead and
        ' other-hospital rows fall outside one of the two filters of the count.
        Assert.Equal(3, _bll.GetFollowUpCnt("1", "NUM1"))
        Assert.Equal(2, _bll.GetFollowUpCnt("2", "NUM1"))
        Assert.Equal(2, _bll.GetFollowUpCnt("1", "NUM2"))
        Dim found As DataTable = _bll.CommSearch(PageWhere("NUM1", "1"))
        Assert.Equal(2, found.Rows.Count)
        ' Rows come back ordered by LCC_NO, so the second save sits at index 1.
        Assert.Equal(2, Convert.ToInt32(found.Rows(1)("lcc_no")))
    End Sub

    <Fact>
    Public Sub CommSearchKeepsToTheHospitalAndLeadOfTheWhereText()
        _bll.SaveLeadCommunication(Communication("1", "KEEP1", "wanted"))
        _bll.SaveLeadCommunication(Communication("2", "KEEP1", "other lead"))
        _bll.SaveLeadCommunication(Communication("1", "KEEP2", "other hospital"))

        Dim found As DataTable = _bll.CommSearch(PageWhere("KEEP1", "1"))

        Assert.Equal(1, found.Rows.Count)
        ' 1L because the column reads back as a 64-bit integer, and a boxed Integer 1 would not
        ' equal it.
        Assert.Equal(1L, found.Rows(0)("LDC_SLNO"))
        ' A hospital with no communications gives an empty table, not Nothing.
        Assert.Empty(_bll.CommSearch(PageWhere("KEEP3", "1")).Rows)
    End Sub
End Class

Public Class PageHelperTests
    <Fact>
    Public Sub ConvertToDateTakesOnlyTheGivenFormat()
        Dim parsed As DateTime
        Dim genFunction As New GenFunction
        Assert.True(genFunction.ConvertToDate("05/01/2027", parsed, "dd/MM/yyyy"))
        Assert.Equal(New DateTime(2027, 1, 5), parsed)
        Assert.False(genFunction.ConvertToDate("2027-01-05", parsed, "dd/MM/yyyy"))
        ' The layout matches, but February has no day 31, so parsing fails.
        Assert.False(genFunction.ConvertToDate("31/02/2027", parsed, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub IsEmailTellsGoodAddressesFromBad()
        ' A page made outside a web host turns ConfigurationManager to the web's configuration, so it gets a domain of its own.
        Dim domain As AppDomain = AppDomain.CreateDomain("page", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            ' CheckIsEmail is Shared, so the delegate carries no instance that would have to cross
            ' into the other domain.
            domain.DoCallBack(AddressOf CheckIsEmail)
        Finally
            ' Unloading in Finally removes the domain even when an assertion inside it throws.
            AppDomain.Unload(domain)
        End Try
    End Sub

    Private Shared Sub CheckIsEmail()
        Dim page As New LeadCommunication
        Assert.True(page.IsEmail("asha.nair@example.com"))
        Assert.False(page.IsEmail("asha.nair.example.com"))
    End Sub
End Class
