' Build step for MySql.Data 6.9.5 against MariaDB (the stand-in for SQL Server): the connector reads the server's
' character sets with SHOW COLLATION, which on MariaDB 10.11 has rows with a NULL Id and the charset name 'utf8mb3'
' that it doesn't know. This swaps that query, in the MySql.Data.dll named by the argument, for one that leaves out
' those rows and names utf8mb3 utf8. A second run finds nothing to swap and leaves the file as it is.
Imports Mono.Cecil
Imports Mono.Cecil.Cil

Module PatchMySqlData

    Const ShowCollation As String = "SHOW COLLATION"
    Const Collations As String = "SELECT ID AS id, REPLACE(CHARACTER_SET_NAME,'utf8mb3','utf8') AS charset FROM information_schema.COLLATIONS WHERE ID IS NOT NULL"

    Function Main(ByVal args As String()) As Integer
        Dim swapped As Integer = 0
        Using asm = AssemblyDefinition.ReadAssembly(args(0), New ReaderParameters With {.ReadWrite = True})
            For Each method In asm.MainModule.GetTypes().SelectMany(Function(t) t.Methods).Where(Function(m) m.HasBody)
                For Each ins In method.Body.Instructions
                    If ins.OpCode = OpCodes.Ldstr AndAlso ShowCollation.Equals(ins.Operand) Then
                        ins.Operand = Collations
                        swapped += 1
                    End If
                Next
            Next
            If swapped > 0 Then asm.Write()
        End Using
        Console.WriteLine("PatchMySqlData: {0}: {1} query swapped", args(0), swapped)
        Return 0
    End Function

End Module
