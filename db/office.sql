-- The procedures of the Office jobs of BrataFen.ComunFG.Datos (the GenerarExcel* reports). Same
-- conventions as schema.sql (parameter @X is p_X); loaded after schema.sql and generalfg.sql,
-- whose PlanesFormativos and AccionesFormativas it reads.

USE forcem2001;

DELIMITER //

-- The actions of a plan as "code - name", the drop-down list of the students template.
CREATE OR REPLACE PROCEDURE up_fx_AccionesFormativas_Select_Corto(IN p_IdPlan INT)
BEGIN
  SELECT IdAccion, CONCAT(Codigo, ' - ', Denominacion) AS codigo_nombre
  FROM AccionesFormativas
  WHERE IdPlan = p_IdPlan
  ORDER BY Codigo;
END//

DELIMITER ;
