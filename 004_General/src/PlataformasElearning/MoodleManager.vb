Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Namespace PlataformasElearning

    ''' <summary>
    ''' Client of a Moodle site's REST web service (/webservice/rest/server.php, XML replies). Each
    ''' function returns the reply or the id it creates; a Moodle EXCEPTION reply is thrown.
    ''' </summary>
    Public Class MoodleManager
        ''' <summary>
        ''' These fields hold the base address, without trailing slashes, and the web-service token
        ''' that is sent with every call.
        ''' </summary>
        Private sUrl As String
        Private sToken As String

        Public Sub New(ByVal url As String, ByVal token As String)
            ' All trailing slashes are trimmed, so "site/" and "site//" both become "site" and the
            ' path added in Llamar is never doubled. A Nothing url throws here.
            sUrl = url.TrimEnd("/"c)
            sToken = token
        End Sub

        ''' <summary>XML of all course categories (the campus).</summary>
        Public Function core_course_get_categories() As String
            ' With no parameters, the body carries only the token, the function name and the XML
            ' format.
            Return Llamar("core_course_get_categories", New List(Of KeyValuePair(Of String, String)))
        End Function

        ''' <summary>XML of all courses.</summary>
        Public Function core_course_get_courses() As String
            Return Llamar("core_course_get_courses", New List(Of KeyValuePair(Of String, String)))
        End Function

        ''' <summary>Creates a group in a course and returns its id.</summary>
        Public Function core_group_create_groups(ByVal courseid As Integer, ByVal name As String, ByVal description As String, ByVal descriptionformat As Integer, ByVal enrolmentkey As String) As Integer
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            ' Keys use Moodle's indexed array syntax with the single index 0, so each call sends
            ' one group. Integers go as their decimal text.
            Añadir(parametros, "groups[0][courseid]", courseid)
            Añadir(parametros, "groups[0][name]", name)
            Añadir(parametros, "groups[0][description]", description)
            Añadir(parametros, "groups[0][descriptionformat]", descriptionformat)
            Añadir(parametros, "groups[0][enrolmentkey]", enrolmentkey)
            ' The new group's id is the first "id" KEY of the reply, or 0 when the reply is empty
            ' or has no such key.
            Return LeerId(Llamar("core_group_create_groups", parametros))
        End Function

        Public Sub core_group_delete_groups(ByVal groupid As Integer)
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            Añadir(parametros, "groupids[0]", groupid)
            ' The reply is discarded, but an EXCEPTION reply still throws from Llamar.
            Llamar("core_group_delete_groups", parametros)
        End Sub

        ''' <summary>Creates a user with manual authentication and returns its id.</summary>
        Public Function core_user_create_users(ByVal username As String, ByVal password As String, ByVal firstname As String, ByVal lastname As String, ByVal email As String) As Integer
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            Añadir(parametros, "users[0][username]", username)
            Añadir(parametros, "users[0][password]", password)
            Añadir(parametros, "users[0][firstname]", firstname)
            Añadir(parametros, "users[0][lastname]", lastname)
            Añadir(parametros, "users[0][email]", email)
            ' The authentication method is always "manual"; callers cannot choose another.
            Añadir(parametros, "users[0][auth]", "manual")
            Return LeerId(Llamar("core_user_create_users", parametros))
        End Function

        ''' <summary>Enrols a user in a course with a role; suspend 1 suspends the enrolment.</summary>
        Public Sub enrol_manual_enrol_users(ByVal roleid As Integer, ByVal userid As Integer, ByVal courseid As Integer, ByVal suspend As Integer)
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            Añadir(parametros, "enrolments[0][roleid]", roleid)
            Añadir(parametros, "enrolments[0][userid]", userid)
            Añadir(parametros, "enrolments[0][courseid]", courseid)
            ' suspend is sent as its integer text, for example "1", like the role, user and course
            ' ids.
            Añadir(parametros, "enrolments[0][suspend]", suspend)
            Llamar("enrol_manual_enrol_users", parametros)
        End Sub

        Public Sub core_group_add_group_members(ByVal groupid As Integer, ByVal userid As Integer)
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            Añadir(parametros, "members[0][groupid]", groupid)
            Añadir(parametros, "members[0][userid]", userid)
            Llamar("core_group_add_group_members", parametros)
        End Sub

        Public Sub core_group_delete_group_members(ByVal groupid As Integer, ByVal userid As Integer)
            Dim parametros As New List(Of KeyValuePair(Of String, String))
            Añadir(parametros, "members[0][groupid]", groupid)
            Añadir(parametros, "members[0][userid]", userid)
            Llamar("core_group_delete_group_members", parametros)
        End Sub

        Private Shared Sub Añadir(ByVal parametros As List(Of KeyValuePair(Of String, String)), ByVal nombre As String, ByVal valor As Object)
            ' Convert.ToString turns Nothing into an empty string and numbers into their text, so
            ' every value is already a String before encoding.
            parametros.Add(New KeyValuePair(Of String, String)(nombre, Convert.ToString(valor)))
        End Sub

        ''' <summary>
        ''' Posts one function call and returns the XML reply. An EXCEPTION reply becomes an
        ''' Exception with Moodle's message.
        ''' </summary>
        Private Function Llamar(ByVal funcion As String, ByVal parametros As List(Of KeyValuePair(Of String, String))) As String
            ' The body is form-urlencoded, and every key and value goes through
            ' Uri.EscapeDataString. For example, "groups[0][name]" is sent as
            ' "groups%5B0%5D%5Bname%5D", and spaces or accents are percent-encoded as UTF-8.
            Dim cuerpo As New StringBuilder
            cuerpo.Append("wstoken=").Append(Uri.EscapeDataString(sToken))
            cuerpo.Append("&wsfunction=").Append(Uri.EscapeDataString(funcion))
            ' XML is requested because the reply is parsed with XElement below.
            cuerpo.Append("&moodlewsrestformat=xml")
            For Each parametro In parametros
                cuerpo.Append("&").Append(Uri.EscapeDataString(parametro.Key)).Append("=").Append(Uri.EscapeDataString(If(parametro.Value, String.Empty)))
            Next

            Dim respuesta As String
            Using cliente As New WebClient
                ' UTF-8 is used both to encode the body string and to decode the reply text.
                cliente.Encoding = Encoding.UTF8
                cliente.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                respuesta = cliente.UploadString(sUrl & "/webservice/rest/server.php", cuerpo.ToString)
            End Using

            ' A blank or whitespace-only reply comes back as empty, which LeerId then reads as id
            ' 0.
            If respuesta.Trim = String.Empty Then Return String.Empty
            Dim xml As XElement = XElement.Parse(respuesta)
            ' An EXCEPTION element is looked for both as the root and anywhere below it. The
            ' thrown message is its MESSAGE text, or the whole element when MESSAGE is absent. A
            ' reply that is not XML makes XElement.Parse throw instead.
            Dim excepcion As XElement = If(xml.Name.LocalName = "EXCEPTION", xml, xml.Descendants("EXCEPTION").FirstOrDefault)
            If excepcion IsNot Nothing Then
                Throw New Exception(If(excepcion.Element("MESSAGE") Is Nothing, excepcion.ToString, excepcion.Element("MESSAGE").Value))
            End If
            Return respuesta
        End Function

        ''' <summary>Value of the first KEY named "id" of the reply, 0 when there is none.</summary>
        Private Shared Function LeerId(ByVal respuesta As String) As Integer
            If respuesta = String.Empty Then Return 0
            ' Only the first KEY anywhere in the reply whose name attribute is "id" counts. A KEY
            ' without that attribute gives Nothing from CStr and never matches.
            Dim clave = XElement.Parse(respuesta).Descendants("KEY").FirstOrDefault(Function(k) CStr(k.Attribute("name")) = "id")
            If clave Is Nothing OrElse clave.Element("VALUE") Is Nothing Then Return 0
            ' A VALUE that is not numeric text makes CInt throw.
            Return CInt(clave.Element("VALUE").Value)
        End Function
    End Class

End Namespace
