-- DalviTra.Person_Face: a face the face-recognition service accepted for a person, and the removal
-- of one face (FaceID given) or all of a person's faces.
CREATE FUNCTION rppsp_PEOPLE_Face_Detail_Insert(Person uuid, FaceID text, AddedBy uuid, Image bytea)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblPEOPLE_FACE (Person, FaceID, AddedBy, Image) VALUES ($1, $2, $3, $4) RETURNING ID
$$;

CREATE FUNCTION rppsp_PEOPLE_Face_Detail_Delete(Person uuid, FaceID text DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblPEOPLE_FACE f WHERE f.Person = $1 AND ($2 IS NULL OR f.FaceID = $2)
$$;
