<?xml version="1.0" encoding="utf-8"?>
<!-- The projects list as links: the text is the project name, the href its folder. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" omit-xml-declaration="yes"/>
  <xsl:template match="/projects">
    <ul>
      <xsl:for-each select="project">
        <li><a href="{directory}"><xsl:value-of select="name"/></a></li>
      </xsl:for-each>
    </ul>
  </xsl:template>
</xsl:stylesheet>
