<?xml version="1.0" encoding="UTF-8"?>
<!-- Report: Title IDs by Author. Each author, then a row for each of that author's titles. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" />
  <xsl:template match="/">
    <html>
      <head><title>Report: Title IDs by Author</title></head>
      <body>
        <h3>Report: Title IDs by Author</h3>
        <table border="1">
          <tr><th>Author ID</th><th>Author Name</th><th>Title ID</th><th>Title Name</th></tr>
          <xsl:for-each select="*/authors">
            <tr>
              <td><xsl:value-of select="au_id" /></td>
              <td><xsl:value-of select="au_fname" />, <xsl:value-of select="au_lname" /></td>
              <td></td>
              <td></td>
            </tr>
            <xsl:for-each select="titleauthor">
              <tr>
                <td></td>
                <td></td>
                <td><xsl:value-of select="title_id" /></td>
                <td><xsl:value-of select="title" /></td>
              </tr>
            </xsl:for-each>
          </xsl:for-each>
        </table>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
