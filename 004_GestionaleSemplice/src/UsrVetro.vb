' Packs the text of three text boxes into one serialized DynDataValue string and unpacks such a
' string back into them. The getter and setter use the same three keys, so a string read from the
' property can be assigned back to restore the boxes.
Imports DynDataValues

Public Class UsrVetro
    Public Property GetSetValue As String
        Get

            Dim Data As New DynDataValue

            Data.Add("VETROPEZZI", Utility.TryParse(txt_Pz.Text, ""))
            Data.Add("VETROMQ", Utility.TryParse(txt_mq.Text, ""))
            Data.Add("VETROKG", Utility.TryParse(txt_kg.Text, ""))


            Return Data.Serialized

        End Get
        Set(value As String)
            ' When the incoming value comes back from TryParse as an empty string, the three boxes
            ' keep their current text.
            If Utility.TryParse(value, "") <> "" Then
                Dim Data As New DynDataValue
                Data.Serialized = value

                txt_Pz.Text = Utility.TryParse(Data.Item("VETROPEZZI"), "")
                txt_mq.Text = Utility.TryParse(Data.Item("VETROMQ"), "")
                txt_kg.Text = Utility.TryParse(Data.Item("VETROKG"), "")


            End If
        End Set
    End Property
End Class
