<?xml version="1.0" encoding="utf-8"?>
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8" />
  <xsl:template match="/西医相关资料">
    <html>
      <head><title>疾病资料</title></head>
      <body>
        <h2>疾病资料</h2>
        <xsl:if test="not(西医资料)"><p>没有找到相关的疾病资料。</p></xsl:if>
        <xsl:for-each select="西医资料">
          <h3><xsl:value-of select="疾病名称" /></h3>
          <h4>临床表现</h4>
          <xsl:apply-templates select="临床表现" />
          <h4>治疗方案</h4>
          <xsl:apply-templates select="治疗方案" />
          <hr />
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="BR">
    <p><xsl:value-of select="." /></p>
  </xsl:template>
</xsl:stylesheet>
