<!-- Stand-in for Silverlight's markup compiler: a field and its creation for each x:Name. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform" xmlns:x="http://schemas.microsoft.com/winfx/2006/xaml">
  <xsl:output method="text" />
  <xsl:template match="/*">Partial Class <xsl:value-of select="@x:Class" />
    <xsl:for-each select="//*[@x:Name]">
    Friend <xsl:value-of select="@x:Name" /> As System.Windows.Controls.<xsl:value-of select="local-name()" />
    </xsl:for-each>
    Private Sub InitializeComponent()<xsl:for-each select="//*[@x:Name]">
        Me.<xsl:value-of select="@x:Name" /> = New System.Windows.Controls.<xsl:value-of select="local-name()" />()</xsl:for-each>
    End Sub
End Class
</xsl:template>
</xsl:stylesheet>
