''' <summary>
''' Wraps one key/value row of the Impostazioni table and opens a fresh GSDataModel context for each
''' database operation. The constructors look the key up to decide whether save will insert or
''' update, and the key-only constructor also loads the stored value. save either adds a new row or
''' overwrites the value of the first row with that key, then commits.
''' </summary>
Public Class Setting

    Private chiave As String
    Private valore As String
    ''' <summary>
    ''' True only when a constructor found a stored row for the key; save uses it to choose between
    ''' insert and update.
    ''' </summary>
    Private update As Boolean

    Public Sub New(key As String, value As String)

        With Me

            ' Starting from False means a Nothing or unknown key makes save insert a new row.
            .update = False
            If Not IsNothing(key) Then
                .chiave = key
                Using context As New GestionaleSempliceDataModels.GSDataModel
                    Dim impostazione As GestionaleSempliceDataModels.Impostazioni
                    impostazione = (From c As GestionaleSempliceDataModels.Impostazioni In context.Impostazioni
                                    Where c.chiave = key).FirstOrDefault()
                    ' The stored value is not read here, so the value passed in replaces it on
                    ' save.
                    If Not impostazione Is Nothing Then
                        .update = True
                    End If


                End Using
            End If

            If Not IsNothing(value) Then
                .valore = value
            End If
        End With
    End Sub

    Public Sub New(key As String)
        With Me
            .update = False
            If Not IsNothing(key) Then

                Using context As New GestionaleSempliceDataModels.GSDataModel
                    Dim impostazione As GestionaleSempliceDataModels.Impostazioni
                    impostazione = (From c As GestionaleSempliceDataModels.Impostazioni In context.Impostazioni
                                    Where c.chiave = key).FirstOrDefault()
                    If Not impostazione Is Nothing Then
                        ' The stored value is loaded so getValore returns it.
                        .valore = impostazione.valore
                        .update = True
                    End If


                End Using
            End If


        End With

    End Sub

    Public Function getAllKeys() As List(Of GestionaleSempliceDataModels.Impostazioni)
        ' ToList runs the query before the context is disposed, so the returned list does not
        ' depend on it.
        Using context As New GestionaleSempliceDataModels.GSDataModel
            Return (From p As GestionaleSempliceDataModels.Impostazioni In context.Impostazioni
                    Select p).ToList()
        End Using
    End Function

    Public Sub New()
        Me.update = False
    End Sub

    Public Function getChiave() As String
        Return chiave
    End Function

    Public Function getValore() As String
        Return valore
    End Function

    Public Function save() As Boolean
        Using context As New GestionaleSempliceDataModels.GSDataModel
            ' For example, New("a", "b") with no stored "a" leaves update False, so a new row is
            ' added.
            If Me.update = False Then
                Dim imp As New GestionaleSempliceDataModels.Impostazioni With {
                    .chiave = chiave,
                    .valore = valore
                }
                context.Impostazioni.Add(imp)

            Else
                ' EDITA
                context.Impostazioni.FirstOrDefault(Function(c) c.chiave = chiave).valore = valore

            End If
            context.SaveChanges()
        End Using
        ' True is returned whenever SaveChanges does not throw.
        Return True
    End Function
End Class
