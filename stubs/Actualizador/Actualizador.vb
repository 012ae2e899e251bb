' Stand-in for the maker's updater (Actualizador.exe): there is nothing to update, so it only says so and exits.
Module Actualizador
    Sub Main()
        System.Console.WriteLine("Actualizador (sustituto): no hay actualizaciones disponibles.")
    End Sub
End Module
