Imports System.Configuration
Imports Npgsql

' The CoreDetails table adapters, with only the queries the application pages call. They talk to
' PostgreSQL (schema in CoreDetails.sql) through the "CoreDetails" connection string of Web.config.
Namespace CoreDetailsTableAdapters

    ''' <summary>
    ''' Shared by both adapters below, which call ExecuteScalar without qualifying it. It keeps no
    ''' state: each call opens, uses and disposes its own connection.
    ''' </summary>
    Friend Module CoreDetailsDatabase
        ''' <summary>Runs one statement with its values as parameters @p0, @p1, ... (Nothing is
        ''' stored as null) and returns the first column of the first row.</summary>
        Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            ' The connection string is looked up on every call. If Web.config has no entry named
            ' CoreDetails, the lookup yields Nothing and reading its ConnectionString throws
            ' before anything is sent.
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CoreDetails").ConnectionString),
                  command As New NpgsqlCommand(sql, connection)
                ' Values are bound by position, the first as p0, the second as p1 and so on, so
                ' the SQL's placeholders must follow the argument order; InsertAttachment's six
                ' values fill @p0 to @p5.
                For i As Integer = 0 To values.Length - 1
                    ' Nothing is swapped for DBNull.Value, the ADO.NET marker for SQL null; an
                    ' empty Nullable such as a blank Decimal? also boxes to Nothing, so it is
                    ' stored as null too.
                    command.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
                Next
                connection.Open()
                ' Gives the first column of the first row, Nothing when the statement returns no
                ' rows, or DBNull.Value for a null column; the Using block closes the connection
                ' as the value is returned.
                Return command.ExecuteScalar()
            End Using
        End Function
    End Module

    Public Class QueriesTableAdapter

        ''' <summary>Stores one application and the foundation application row for it, and returns
        ''' the application's new ID, the applicant's reference number.</summary>
        Public Function InsertRow(ByVal Field1 As String, ByVal ApplicationDate As Date, ByVal StatusID As Integer,
                                  ByVal ApplicationTypeID As Integer, ByVal Forename As String, ByVal Surname As String,
                                  ByVal JobTitle As String, ByVal Organisation As String, ByVal Address1 As String,
                                  ByVal Address2 As String, ByVal Address3 As String, ByVal Field12 As String,
                                  ByVal Postcode1 As String, ByVal Postcode2 As String, ByVal Telephone As String,
                                  ByVal Email As String, ByVal Beneficiary As String, ByVal Field18 As String,
                                  ByVal Field19 As String, ByVal Amount As Decimal?, ByVal About As String,
                                  ByVal Details As String, ByVal Income As String, ByVal Field24 As String,
                                  ByVal Field25 As String, ByVal Field26 As String, ByVal Field27 As String,
                                  ByVal Field28 As String, ByVal Field29 As String, ByVal Field30 As String,
                                  ByVal Field31 As String, ByVal Signed As Boolean, ByVal Source As String,
                                  ByVal Relationship As String, ByVal HeardAboutUs As String, ByVal DateOfBirth As Date?,
                                  ByVal HouseholdIncome As String, ByVal Contribution As Decimal?) As Integer
            ' One statement, so both inserts succeed or fail together: step a inserts the
            ' application and returns its new ID, and step f files a fnd_application row under
            ' that ID. PostgreSQL runs f even though nothing reads it. The 38 arguments line up
            ' with @p0 to @p37 in column order; for example Amount, the twentieth argument, fills
            ' @p19 and so the amount column.
            Return CInt(ExecuteScalar(
                "WITH a AS (INSERT INTO application (field1, application_date, status_id, application_type_id, forename, surname, " &
                "job_title, organisation, address1, address2, address3, field12, postcode1, postcode2, telephone, email, " &
                "beneficiary, field18, field19, amount, about, details, income, field24, field25, field26, field27, field28, " &
                "field29, field30, field31, signed, source, relationship, heard_about_us, date_of_birth, household_income, " &
                "contribution) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, " &
                "@p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25, @p26, @p27, @p28, @p29, @p30, @p31, @p32, @p33, " &
                "@p34, @p35, @p36, @p37) RETURNING application_id), " &
                "f AS (INSERT INTO fnd_application (application_id) SELECT application_id FROM a) " &
                "SELECT application_id FROM a",
                Field1, ApplicationDate, StatusID, ApplicationTypeID, Forename, Surname, JobTitle, Organisation, Address1,
                Address2, Address3, Field12, Postcode1, Postcode2, Telephone, Email, Beneficiary, Field18, Field19, Amount,
                About, Details, Income, Field24, Field25, Field26, Field27, Field28, Field29, Field30, Field31, Signed,
                Source, Relationship, HeardAboutUs, DateOfBirth, HouseholdIncome, Contribution))
        End Function

        ''' <summary>Stores one uploaded file under its foundation application and section.</summary>
        Public Function InsertAttachment(ByVal FNDApplicationID As Integer, ByVal Section As String, ByVal ContentType As String,
                                         ByVal FileName As String, ByVal Length As Integer, ByVal Content As Byte()) As Object
            ' With no RETURNING clause the insert yields no rows, so this returns Nothing. Length
            ' is stored as given, not measured from Content.
            Return ExecuteScalar("INSERT INTO attachment (fnd_application_id, section, content_type, file_name, length, content) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 FNDApplicationID, Section, ContentType, FileName, Length, Content)
        End Function
    End Class

    Public Class FND_ApplicationIDTableAdapter

        ''' <summary>The foundation application ID that the application's attachments are filed under.</summary>
        Public Function GetByApplicationNumber(ByVal ApplicationID As Integer) As Object
            ' Returns Nothing when the application has no fnd_application row. An application
            ' written by InsertRow always has one, since both rows come from the same statement.
            Return ExecuteScalar("SELECT fnd_application_id FROM fnd_application WHERE application_id = @p0", ApplicationID)
        End Function
    End Class

End Namespace
