<?xml version="1.0" encoding="utf-8"?>
<!-- MetaLocationProperty.xslt: shows the records of a MetaLocationProperty file as an HTML table, one table per record kind. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" indent="yes"/>
  <xsl:key name="kind" match="/NewDataSet/*[local-name() != 'schema']" use="local-name()"/>
  <xsl:template match="/">
    <html>
      <head><title>MetaLocationProperty</title></head>
      <body>
        <xsl:for-each select="/NewDataSet/*[local-name() != 'schema'][generate-id() = generate-id(key('kind', local-name())[1])]">
          <h3><xsl:value-of select="local-name()"/></h3>
          <table border="1" cellspacing="0" cellpadding="2">
            <tr><xsl:for-each select="*"><th><xsl:value-of select="local-name()"/></th></xsl:for-each></tr>
            <xsl:for-each select="key('kind', local-name())">
              <tr><xsl:for-each select="*"><td><xsl:value-of select="."/></td></xsl:for-each></tr>
            </xsl:for-each>
          </table>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
