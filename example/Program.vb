Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Shows each library once. The first argument names a language by its long name (English or
''' Svenska); each further argument is a tag to translate.
''' </summary>
Module Program
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            Console.WriteLine("Usage: Example LANGUAGE [TAG ...]")
            Return
        End If

        ' Translation: the lang folder beside the built example.
        Dim babel As New Babel.Functions
        babel.StartupPath = Path.GetDirectoryName(GetType(Program).Assembly.Location)
        babel.LoadProject("project.xml")
        babel.LoadLanguages(babel.GetLangId(args(0)))
        Console.WriteLine("== Translation (" & args(0) & ")")
        For Each tag As String In args.Skip(1)
            Console.WriteLine(tag & " = " & babel.GetWord(tag))
        Next

        ' Definitions: a job's tasks, sorted and copied, and a trigger wrapped in a message.
        Dim job As New Definitions.JobClass
        Dim tasks As New Definitions.Tasks
        tasks.Add(New Definitions.TaskClass With {.JobId = job.Id, .Name = "Send report", .Order = 2})
        tasks.Add(New Definitions.TaskClass With {.JobId = job.Id, .Name = "Build report", .Order = 1})
        tasks.Sort()
        Console.WriteLine("== Tasks of job " & job.Id)
        For Each t As Definitions.TaskClass In tasks.CloneType()
            Console.WriteLine(t.Order & ". " & t.Name & " (" & t.Stats.Result & ")")
        Next
        Dim trigger As New Definitions.TriggerClass With {.JobId = job.Id, .TTime = New Definitions.TimeClass}
        trigger.TTime.Hours(6) = True
        Console.WriteLine("== Trigger message")
        Dim serializer As New XmlSerializer(GetType(Definitions.MessageClass))
        serializer.Serialize(Console.Out, New Definitions.MessageClass With {.Trigger = trigger})
        Console.WriteLine()

        ' Web content: the style class of each warning display type.
        Console.WriteLine("== Warning styles")
        For Each value As Definitions.WarningDisplayTypeEnum In [Enum].GetValues(GetType(Definitions.WarningDisplayTypeEnum))
            Dim attribute As Definitions.StringValueAttribute = DirectCast(GetType(Definitions.WarningDisplayTypeEnum).GetField(value.ToString()).GetCustomAttributes(GetType(Definitions.StringValueAttribute), False)(0), Definitions.StringValueAttribute)
            Console.WriteLine(value.ToString() & " = " & attribute.StringValue)
        Next
    End Sub
End Module
