''' <summary>
''' Las formas de consulta la declaran junto a claseLogoSierra, que es la que carga el logotipo.
''' </summary>
Public Class claseExhibeLogo
End Class
